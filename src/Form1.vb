Imports VB = Microsoft.VisualBasic


Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim folder As String
        folder = System.AppDomain.CurrentDomain.BaseDirectory
        Dim answer As String = ""
        ' The choice selects the JVM heap flags below. The default "3" gives "-Xmn64m -Xmx128m": a
        ' 64 MB young generation and a 128 MB maximum heap.
        answer = InputBox("1024MB→0　512MB→1 256M→2　128MB→3　64MB→4", "最大メモリー設定 物理メモリより小さい値を入力", "3")
        Dim op As String
        Select Case answer
            Case 0
                op = "-Xmn512m -Xmx1024m -jar "
            Case 1
                op = "-Xmn256m -Xmx512m -jar "
            Case 2
                op = "-Xmn128m -Xmx256m -jar "
            Case 3
                op = "-Xmn64m -Xmx128m -jar "
            Case 4
                op = "-Xmn32m -Xmx64m -jar "
            ' Any other choice passes no memory flags, so the JVM uses its own heap defaults.
            Case Else
                op = "-jar "
        End Select

        ' VB.Command holds this program's own arguments. When there are any, they are forwarded to
        ' the jar, followed by the quoted executable folder.
        If Len(VB.Command) > 0 Then
            Try
                ' BaseDirectory ends with a separator, so folder and jar name join directly. The
                ' quotes keep paths containing spaces intact.
                System.Diagnostics.Process.Start("java", op & """" & folder & "TK-CAM2.jar"" " & VB.Command & " """ & folder & """")
            Catch exp As Exception
                MsgBox(exp.Message)
                MsgBox("java.exeのパスが設定されていませんシステムに登録してください")
            End Try

        Else
            Try
                ' Without arguments, the jar name has no folder and is resolved against the
                ' current working directory.
                System.Diagnostics.Process.Start("java", op & "TK-CAM2.jar")
            Catch exp As Exception
                MsgBox(exp.Message)
                MsgBox("java.exeパスが設定されていませんシステムに登録してください")
            End Try
        End If
        End
    End Sub

End Class
