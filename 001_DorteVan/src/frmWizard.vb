' Designer-generated part of a partial Windows Forms form; here it declares only a component
' container field.
Imports WRDB

Namespace DorteVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmWizard
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
#End Region

End Class
End Namespace
