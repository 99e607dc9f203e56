'************************************************************************************************
'　処理名　　：プリント範囲画面
'  処理説明　：売上集計表の印刷範囲(検索条件)を持つ画面。帳票はその項目と入力値を読む
'************************************************************************************************

Public Class Frmプリント範囲
    Inherits Form

    '項目情報
    Public Structure 項目Data
        ''' <summary>
        ''' Main fills this from the Item table, one element per row at the row's NO. In the tests,
        ''' POSY sets the order in which conditions are listed, TOTXTFLAG chooses between a
        ''' From-to-To pair and the From value alone, and FLAG 10 or 11 prints 自由選択.
        ''' </summary>
        Public mintFlag As Integer
        Public mintPosY As Integer
        Public mstrName As String
        Public mintToTxtFlag As Integer
    End Structure

    '店舗テーブル(TENPO, NM)
    Public gdtbTenpo As DataTable
    '項目情報(1～28)
    Public gudt項目Data(28) As 項目Data

    '入力項目(From, To)
    Public txt店舗From, txt店舗To As New TextBox
    ''' <summary>
    ''' Each name in such a declaration gets its own TextBox. The constructor finds these fields by
    ''' reflection, so a new Control field added here is laid out and can be set from the Control
    ''' table by its field name.
    ''' </summary>
    Public txt年月From, txt年月To As New TextBox
    Public txt日付From, txt日付To As New TextBox
    Public txt大分類From, txt大分類To As New TextBox
    Public txt分類From, txt分類To As New TextBox
    Public txt部門From, txt部門To As New TextBox
    Public txt仕入先From, txt仕入先To As New TextBox
    Public txtメーカーFrom, txtメーカーTo As New TextBox
    Public txt商品From, txt商品To As New TextBox
    Public txt得意先From, txt得意先To As New TextBox
    Public txt担当者From, txt担当者To As New TextBox
    Public txtクラスFrom, txtクラスTo As New TextBox
    Public txt委託From, txt委託To As New TextBox
    Public txtレポートFrom, txtレポートTo As New TextBox
    Public txtレジFrom, txtレジTo As New TextBox
    Public txt品番From, txt品番To As New TextBox
    Public txtカラーFrom, txtカラーTo As New TextBox
    Public txtサイズFrom, txtサイズTo As New TextBox
    Public txt季節From, txt季節To As New TextBox
    Public txt年月日From, txt年月日To As New TextBox
    Public txt年月日２From, txt年月日２To As New TextBox
    Public txt年月日３From, txt年月日３To As New TextBox
    Public txt年月日４From, txt年月日４To As New TextBox
    Public lbl年月 As New Label

    ''' <summary>
    ''' Names each control after its member and lays the controls out in a plain grid, a From and
    ''' To pair a row.
    ''' </summary>
    Public Sub New()
        Dim intI As Integer = 0
        Text = "プリント範囲"
        ' Only fields that hold a Control are laid out, since TryCast gives Nothing for the
        ' DataTable and the array. Each control is named after its field so that Main can reach it
        ' as Controls(name).
        For Each fldControl As Reflection.FieldInfo In GetType(Frmプリント範囲).GetFields()
            Dim ctlItem As Control = TryCast(fldControl.GetValue(Me), Control)
            If ctlItem IsNot Nothing Then
                ctlItem.Name = fldControl.Name
                ' Controls go in two columns 130 apart, with rows 24 apart. The third control
                ' (intI 2) goes to (10, 34) and the fourth to (140, 34).
                ctlItem.SetBounds(10 + (intI Mod 2) * 130, 10 + (intI \ 2) * 24, 120, 20)
                Controls.Add(ctlItem)
                intI += 1
            End If
        Next
        ' The row count rounds up, and the extra 30 leaves the strip where Main places the
        ' progress bar at Height - 30. The 47 controls declared here give 24 rows and a height of
        ' 616.
        ClientSize = New Drawing.Size(270, 10 + ((intI + 1) \ 2) * 24 + 30)
    End Sub

End Class
