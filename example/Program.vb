' Does a calling program's part: shows Dia_担当者検索 and prints what it hands back.
' Usage: PelnotraDialogExample.exe <ConnectionString> <会社CD> <AppTitle> [有効区分]
Module Program

    Sub Main(ByVal args As String())
        Using dlg As New Dia_担当者検索
            dlg.ConnectionString = args(0)
            dlg.会社CD = CInt(args(1))
            dlg.AppTitle = args(2)
            If args.Length > 3 Then dlg.有効区分 = CInt(args(3))

            dlg.ShowDialog()

            Console.WriteLine("確定=" & dlg.確定)
            Console.WriteLine("担当者CD=" & dlg.担当者CD)
            Console.WriteLine("担当者名=" & dlg.担当者名)
        End Using
    End Sub

End Module
