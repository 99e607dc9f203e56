'************************************************************************************************
' Replacement for the DB class of the common library that these programs share, which is not
' here. It holds what MT0713 calls: the print sequence number and the message look-up, done on
' the message table that Main hands in.
'************************************************************************************************

Public Class CommDB

    '印刷連番
    Public mintPrintSEQ_999 As Integer
    '取得したメッセージ
    Public mstrMsg_1 As String

    'メッセージテーブル(NO, MSG)
    Private mdtbMsg As DataTable

    Public Sub New(ByVal dtbMsg As DataTable)
        mdtbMsg = dtbMsg
    End Sub

    ''' <summary>
    ''' Looks the message numbers intFrom to intTo up in order and puts the first one found into
    ''' mstrMsg_1. Returns False, leaving mstrMsg_1 as it was, when none is there.
    ''' </summary>
    Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
        For intNo As Integer = intFrom To intTo
            For Each rowMsg As DataRow In mdtbMsg.Rows
                If CInt(rowMsg("NO")) = intNo Then
                    mstrMsg_1 = rowMsg("MSG").ToString
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class
