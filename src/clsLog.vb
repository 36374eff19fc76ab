''' <summary>
''' Shared helper that shows text in a message box with the given style and returns the button the
''' user chose.
''' </summary>
Public Class clsLog

#Region "Public"

    Public Shared Function Show(ByVal Text As String, ByVal Style As MsgBoxStyle) As MsgBoxResult
        Return MsgBox(Text, Style)
    End Function

    Public Shared Sub Init(ByVal Filename As String)
    End Sub

    Public Shared Sub Dispose()
    End Sub

#End Region

#Region "Private"

    Private Shared Sub xxLog(ByVal Text As String)
    End Sub

#End Region

End Class
