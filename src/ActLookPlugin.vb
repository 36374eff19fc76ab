''' <summary>
''' The entry point the CRM program calls: it hands over its application object, and the plug-in
''' opens its window on it.
''' </summary>
Public Class ActLookPlugin
    Implements Act.UI.IPlugin

    Private _Form As formMain

    Public Sub OnLoad(ByVal ActApp As Act.UI.ActApplication) Implements Act.UI.IPlugin.OnLoad
        _Form = New formMain
        _Form.ACTAPP = ActApp
        _Form.AM = New ActManager(ActApp)
        _Form.Show()
    End Sub

    Public Sub OnUnLoad() Implements Act.UI.IPlugin.OnUnLoad
        If _Form IsNot Nothing AndAlso Not _Form.IsDisposed Then _Form.Close()
    End Sub
End Class
