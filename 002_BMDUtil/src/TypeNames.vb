'''----------------------------------------------------------------------------------------------------------------------------------------------------
''' <remarks>
''' This module contains type names for common Windows Forms Projects.  These variables are for sure type names in .Net 2.0.
''' </remarks>
'''----------------------------------------------------------------------------------------------------------------------------------------------------
Public Class TypeNames
    ''' <summary>
    ''' These are assembly-qualified names. The type, assembly, version, culture and public key
    ''' token must all match for the type to resolve from the string.
    ''' </summary>
    Public Const UITypeEditor As String = "System.Drawing.Design.UITypeEditor, System.Drawing, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"
    Public Const MultilineEditor As String = "System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"
End Class
