Module ModMain

    ' Shared settings, read and written by FrmSaveType.
    Public DN As String
    Public D_SaveType2 As Integer
    Public W_Locate As System.Drawing.Point
    Public W_SizeW, W_SizeH, W_Max As String
    Public D_Path, D_CoName, D_SaveType, D_PagePrint, D_Blank, D_Yohaku, D_CountStart As String
    Public D_PrintSize, D_PrintSizeC, Ryomen, D_PhotoStyle, D_PhotoLine, D_TextStyle, D_TextLine As String
    Public D_CoverP, D_HojoLine As String
    Public D_Title, D_KouNo, D_Nendo, D_Kou, D_Dai, D_Gou, D_KouName, D_KouKasyo, D_KouAdd As String
    Public D_Kouki, D_Chaku, D_Shun, D_Sekou, D_Nengo As String
    Public D_CoverF, D_CoverText, D_TitleF, D_TitleK, D_TextF As String
    Public D_PDF_CoverF, D_PDF_CoverText, D_PDF_TitleF, D_PDF_TitleK, D_PDF_TextF As String
    Public PrintImgQ, D_FileName, D_Text1, D_Text2 As String

    ''' <summary>
    ''' Shows the save-format dialog, DN taken from the first argument, and returns the choice
    ''' (1, 2, or 3 for cancel) as the exit code.
    ''' </summary>
    Function Main(ByVal args() As String) As Integer
        If args.Length > 0 Then DN = args(0)
        Dim frm As New FrmSaveType
        frm.ShowDialog()
        Return D_SaveType2
    End Function

End Module
