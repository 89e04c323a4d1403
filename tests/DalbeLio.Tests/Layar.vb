Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' The one screen thread of the tests: every form lives on it, message boxes are answered and
''' recorded on it, and each test makes a fresh dbtimbang.sqlite from the shipped schema.
''' </summary>
Public Module Layar
    Private kontrol As Control
    Private WithEvents pemantau As Windows.Forms.Timer
    ''' <summary>The text of every message box shown, and "Dialog:" plus the name of each modal form.</summary>
    Public ReadOnly Pesan As New List(Of String)
    ''' <summary>Answers for the next message boxes; without one, Yes or OK.</summary>
    Public ReadOnly Jawaban As New Queue(Of DialogResult)

    Private Sub Mulai()
        Dim siap As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                kontrol = New Control()
                                kontrol.CreateControl()
                                Dim h = kontrol.Handle
                                pemantau = New Windows.Forms.Timer With {.Interval = 50}
                                pemantau.Start()
                                siap.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        siap.WaitOne()
    End Sub

    ''' <summary>Runs a test's body on the screen thread with a new database.</summary>
    Public Sub Jalankan(aksi As Action)
        If kontrol Is Nothing Then Mulai()
        Dim galat As Exception = Nothing
        kontrol.Invoke(Sub()
                           Try
                               Pesan.Clear()
                               Jawaban.Clear()
                               DatabaseBaru()
                               aksi()
                           Catch ex As Exception
                               galat = ex
                           Finally
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   f.Dispose()
                               Next
                           End Try
                       End Sub)
        If galat IsNot Nothing Then Throw New Exception(galat.Message, galat)
    End Sub

    Public ReadOnly Property DbPath As String
        Get
            Return Path.Combine(Application.StartupPath, "dbtimbang.sqlite")
        End Get
    End Property

    Private Sub DatabaseBaru()
        SQLiteConnection.ClearAllPools()
        If File.Exists(DbPath) Then File.Delete(DbPath)
        Sql(File.ReadAllText(Path.Combine(Application.StartupPath, "dbtimbang.sql")))
    End Sub

    ''' <summary>Runs SQL on the test database and returns the first value.</summary>
    Public Function Sql(perintah As String, ParamArray nilai() As Object) As Object
        Using conn As New SQLiteConnection("Data Source=" & DbPath)
            conn.Open()
            Using cmd As New SQLiteCommand(perintah, conn)
                For i = 0 To nilai.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, nilai(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>A key pressed in a control, as its KeyDown and, for a character, KeyPress see it.</summary>
    Public Sub Tekan(ctrl As Control, tombol As Keys)
        Dim tipe = GetType(Control)
        tipe.GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctrl, {New KeyEventArgs(tombol)})
        If tombol = Keys.Enter Then
            tipe.GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctrl, {New KeyPressEventArgs(ChrW(13))})
        End If
    End Sub

    ''' <summary>Text typed into a box, then Enter.</summary>
    Public Sub Isi(kotak As TextBox, teks As String)
        kotak.Text = teks
        Tekan(kotak, Keys.Enter)
    End Sub

    ''' <summary>Lets the screen thread run its timers until the condition holds.</summary>
    Public Function Tunggu(kondisi As Func(Of Boolean), Optional detik As Integer = 10) As Boolean
        Dim batas = DateTime.Now.AddSeconds(detik)
        While Not kondisi() AndAlso DateTime.Now < batas
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return kondisi()
    End Function

    Private Sub pemantau_Tick(sender As Object, e As EventArgs) Handles pemantau.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                If f.Tag IsNot Nothing Then Continue For
                f.Tag = "dijawab"
                Pesan.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                Dim tombol = CType(f.GetType().GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MessageBoxButtons)
                f.DialogResult = If(Jawaban.Count > 0, Jawaban.Dequeue(), If(tombol = MessageBoxButtons.YesNo, DialogResult.Yes, DialogResult.OK))
            ElseIf f.Modal AndAlso f.Visible Then
                Pesan.Add("Dialog:" & f.Name)
                f.Close()
            End If
        Next
    End Sub
End Module
