' Supplies the modal file-picker editors that the property grid opens for the linkage, hotstart
' and binary-output file names. Each editor reads no state from its context or incoming value.
' Instead it reads a Shared path (and, for the HYD and HHS editors, a Shared open/save flag) that
' the option classes' property getters set each time the grid reads the property. The editor then
' opens a dialog at that path. It returns the chosen name, which the grid passes back through the
' property setter, or the primed path if the dialog is cancelled.
#Region "Imports"
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.IO
#End Region

Namespace DorteVan
#Disable Warning IDE0060 ' Remove unused parameter

    ''' <summary>
    ''' Picker for the hydrodynamic linkage (.hyd) file; its Shared state persists across all grid
    ''' instances.
    ''' </summary>
    Public Class clsFileNameEditorHYD
        Inherits UITypeEditor

        ''' <summary>
        ''' Set to True by the HydName getters, so the linkage file is picked with a save dialog.
        ''' </summary>
        Public Shared Property IsSaveDialog As Boolean = False
        ''' <summary>
        ''' Path last primed by a HydName getter; it is also the fallback return value on cancel.
        ''' </summary>
        Public Shared Property HydFile As String = ""

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal makes the grid show a "..." button that calls EditValue.
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' A save dialog is built when IsSaveDialog is set; otherwise an open dialog is built.
            Dim dg = If(IsSaveDialog, New SaveFileDialog(), New OpenFileDialog())
            With dg
                .AutoUpgradeEnabled = True
                .AddExtension = True
                .Title = "Select HYD Folder and Filename"
                ' Lets the user enter a name that does not yet exist; with AddExtension and
                ' DefaultExt, a typed "run" becomes "run.hyd".
                .CheckFileExists = False
                .DefaultExt = "hyd"
                .Filter = "Hydrodynamic Linkage file (*.hyd)|*.hyd"
                ' A value such as "(Not Specified)" is not a path, so the current linkage file
                ' name is used as the starting point instead.
                If HydFile.StartsWith("(") Then
                    HydFile = Project.RunOptions.HydName
                End If
                ' Splits the primed path so that the dialog opens in its folder with the file name
                ' prefilled.
                .InitialDirectory = Path.GetDirectoryName(HydFile)
                Path.GetFileName(HydFile)
                .FileName = Path.GetFileName(HydFile)
                'if we click save then close, return the file name- else return existing file name
                If .ShowDialog = DialogResult.OK Then
                    Return .FileName
                Else
                    Return HydFile
                End If
            End With
        End Function
    End Class

    ''' <summary>
    ''' Picker for the hotstart (.hhs) file; clsOptRiv1H primes it with IsSaveDialog False, so it
    ''' normally shows an open dialog.
    ''' </summary>
    Public Class clsFileNameEditorHHS
        Inherits UITypeEditor

        Public Shared Property IsSaveDialog As Boolean = False
        Public Shared Property HydFile As String = ""

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            Dim dg = If(IsSaveDialog, New SaveFileDialog(), New OpenFileDialog())
            With dg
                .AutoUpgradeEnabled = True
                .AddExtension = True
                .Title = "Select HHS Folder and Filename"
                .CheckFileExists = False
                .DefaultExt = "hhs"
                .Filter = "Hydrodynamic Hotstart file (*.hhs)|*.hhs"
                ' When hotstart is off the stored name is "(Not Specified)", so the dialog starts
                ' from the linkage file name.
                If HydFile.StartsWith("(") Then
                    HydFile = Project.RunOptions.HydName
                End If
                .InitialDirectory = Path.GetDirectoryName(HydFile)
                Path.GetFileName(HydFile)
                .FileName = Path.GetFileName(HydFile)
                'if we click save then close, return the file name- else return existing file name
                If .ShowDialog = DialogResult.OK Then
                    Return .FileName
                Else
                    Return HydFile
                End If
            End With
        End Function
    End Class

    Public Class clsFileNameEditorBMD
        Inherits UITypeEditor

        ''' <summary>
        ''' One field serves every BMD property, so it holds whichever BMD path a getter read most
        ''' recently.
        ''' </summary>
        Public Shared Property BMDFile As String = ""

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' A save dialog is always used here; the Filter and DefaultExt add ".bmd" to typed
            ' names.
            With New SaveFileDialog
                .AutoUpgradeEnabled = True
                .AddExtension = True
                .CheckFileExists = False
                .Title = "Select BMD Folder and Filename"
                .DefaultExt = "bmd"
                .Filter = "Binary Modeling Data file (*.bmd)|*.bmd"
                .InitialDirectory = Path.GetDirectoryName(BMDFile)
                .FileName = Path.GetFileName(BMDFile)
                If .ShowDialog = DialogResult.OK Then
                    Return .FileName
                Else
                    Return BMDFile
                End If
            End With
        End Function
    End Class
#Enable Warning IDE0060 ' Remove unused parameter
End Namespace
