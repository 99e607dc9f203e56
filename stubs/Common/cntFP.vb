'************************************************************************************************
' Replacement for the progress control of the common library that these programs share, which is
' not here: a control holding a ProgressBar that shows the maximum and value it is given.
'************************************************************************************************

Public Class cntFP
    Inherits UserControl

    '0:最大値 1:現在値
    Public mcntFPintPbar(1) As Integer

    Private mpbrFP As New ProgressBar With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(mpbrFP)
    End Sub

    ''' <summary>Shows the maximum and the value of mcntFPintPbar on the bar.</summary>
    Public Sub cntsubFP_Disp(ByVal intMode As Integer)
        mpbrFP.Maximum = mcntFPintPbar(0)
        mpbrFP.Value = mcntFPintPbar(1)
    End Sub

End Class
