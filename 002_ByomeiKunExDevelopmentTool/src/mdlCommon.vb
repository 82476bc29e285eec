Option Strict Off
Option Explicit On

Module mdlCommon

    '定数
    Public Const ERRMSG As String = "致命的なエラーが発生しました" '致命的なエラー

    Public m_msgbox_title As String 'x.xxx.x バージョン文字列

    ''' <summary>
    ''' Shows a critical box with the ID and then its settings text. IDs starting with "A" are read
    ''' under their own name; any other ID gets "E" in front, so "100051" reads setting "E100051".
    ''' </summary>
    Public Sub ShowMessage(ByVal strMsgID As String)
        Try
            Dim strMsgText As String
            If strMsgID.Substring(0, 1) = "A" Then
                strMsgText = strMsgID & vbCrLf & My.Settings.Item(strMsgID).ToString
            Else
                strMsgText = strMsgID & vbCrLf & My.Settings.Item("E" & strMsgID).ToString
            End If
            MsgBox(strMsgText, MsgBoxStyle.Critical, m_msgbox_title)
        Catch ex As Exception
            ' If the lookup throws, "A" IDs show the caught error number and description, and
            ' other IDs show only the ID.
            If strMsgID.Substring(0, 1) = "A" Then
                MsgBox(ERRMSG & vbCrLf & CStr(Err.Number) & vbCrLf & Err.Description, MsgBoxStyle.Critical, m_msgbox_title)
            Else
                MsgBox(ERRMSG & vbCrLf & strMsgID, MsgBoxStyle.Critical, m_msgbox_title)
            End If
        End Try

    End Sub

End Module
