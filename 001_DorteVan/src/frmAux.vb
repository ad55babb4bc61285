Imports WRDB.Controls
Imports System.Collections.Generic
Imports WRDB.Data
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Graph
Imports IO = System.IO
Imports System.Diagnostics.CodeAnalysis

Namespace DorteVan
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmAux
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#Disable Warning CA2213 ' Disposable fields should be disposed
    Private components As System.ComponentModel.IContainer
#Enable Warning CA2213 ' Disposable fields should be disposed
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlPow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mnuGraphQuick As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrameInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents mnuFileAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This combo box is a ToolStripComboBox hosted in a tool strip, while cboLatTypeXS is an
    ''' ordinary ComboBox. The two expose different members and events, so code written for one will
    ''' not carry over to the other unchanged.
    ''' </summary>
    Friend WithEvents cboLatType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents pnlLat As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The txt prefix does not match the type. This is a ToolStripLabel, which shows text but
    ''' cannot be edited like the TextBox fields.
    ''' </summary>
    Friend WithEvents txtLatType As System.Windows.Forms.ToolStripLabel
#End Region

    ''' <summary>
    ''' Being Friend, this can be read or replaced by any code in this assembly, not only by this
    ''' form.
    ''' </summary>
    Friend Aux As clsAux 'All aux data (constituents, crosssections, boundary conditions, and factors)
    ''' <summary>
    ''' Until assigned, this holds the enumBCType member whose underlying value is zero.
    ''' </summary>
    Private ForceBCType As modPreRiv1.enumBCType 'Data may not have a type, but if appending, can force it

    'Dictionaries of constituent and node indices

    'File index and type; used for loading, either from file or program
    Private FileIndex As Integer
    ''' <summary>
    ''' Like FileIndex, these start at zero until assigned.
    ''' </summary>
    Private FileType As Integer
    Private FileCat As Integer

    'Variable to track user modifications to see if save needed when closing

    'File name of form
    Private _FileName As String

    ''' <summary>
    ''' This flag starts False, as do LoadingAux and the other Boolean flags below, until code sets
    ''' it.
    ''' </summary>
    Private GridNeedsUpdate As Boolean

    'Loading variables
    Private LoadingAux As Boolean 'If loading data this variable is set to true and reset to false when finished.

    'Check for any modifications by user to constituent list
    Private lstXSectsModified, lstConstituentsModified As Boolean
    Private SkipGridRefresh As Boolean 'Set this to True to skip RefreshGrid. Used with large sets.

End Class
End Namespace
