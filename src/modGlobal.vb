Imports Microsoft.Office.Interop

Module modGlobal

    ''' <summary>
    ''' Created when the module is first used, reading the key file under PlugIns beside the
    ''' executable.
    ''' </summary>
    Public gLicenser As New Licenser(22, System.Windows.Forms.Application.StartupPath & "\PlugIns\Actlook.lic")

End Module
