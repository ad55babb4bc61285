Namespace DorteVan
''' <summary>
''' Adds a low-flow channel to the cross sections of the library (frmXSect, Tools menu). Only the
''' form itself stands here; its layout and the channel edit are written by a later issue.
''' </summary>
Public Class frmLowFlowChannel
    Inherits System.Windows.Forms.Form
End Class
End Namespace
