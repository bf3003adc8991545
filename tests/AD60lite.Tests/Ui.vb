Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user would: starts Form1 from the output folder, clicks controls, waits
''' while the message loop runs, and answers the modal windows the program opens.
''' </summary>
Friend Module Ui
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>The texts of the message boxes shown so far.</summary>
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>The answer to the next message boxes that ask Yes or No.</summary>
    Friend Reply As DialogResult = DialogResult.Yes
    ''' <summary>The file a file dialog chooses; Nothing cancels it.</summary>
    Friend FileName As String
    ''' <summary>What a frmSteps that Form1 opens is given to do; the dialog is closed after it.</summary>
    Friend OnSteps As Action(Of frmSteps)
    ''' <summary>The page the last print preview showed, rendered again.</summary>
    Friend PrintedPage As Bitmap

    ''' <summary>The name the program keeps its settings under.</summary>
    Friend ReadOnly Product As String = GetType(Form1).Assembly.GetCustomAttribute(Of AssemblyProductAttribute)().Product

    Private WithEvents Watch As New Windows.Forms.Timer With {.Interval = 200}

    ''' <summary>A fresh start: saved settings gone, working folder the program's own.</summary>
    Friend Function Start() As Form1
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A test that failed may have left a measurement running.
            If TypeOf form Is Form1 Then
                For Each port In {CType(form, Form1).SerialPort1, CType(form, Form1).SerialPort2, CType(form, Form1).SerialPort36}
                    port.Close()
                Next
                Pump(100)
            End If
            form.Close()
        Next
        Pump(200)
        Try
            DeleteSetting(Product)
        Catch ex As ArgumentException
        End Try
        Return Restart()
    End Function

    ''' <summary>Starts Form1 again, keeping the saved settings.</summary>
    Friend Function Restart() As Form1
        Messages.Clear() : Reply = DialogResult.Yes : FileName = Nothing : OnSteps = Nothing : PrintedPage = Nothing
        Watch.Start()
        Dim f As New Form1
        f.Show()
        Pump(300)
        Return f
    End Function

    Friend Sub Pump(ByVal ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    Friend Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Pump(20)
        Loop
        Return True
    End Function

    Friend Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, Flags, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Pump(50)
    End Sub

    Friend Sub Click(ByVal c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>A private field of the form, such as myAL or blnMess.</summary>
    Friend Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        Do While t.GetField(name, Flags) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Flags).GetValue(o)
    End Function

    Friend Sub Choose(ByVal box As ComboBox, ByVal text As String)
        box.SelectedIndex = box.Items.IndexOf(text)
        Pump(50)
    End Sub

    ''' <summary>Chemistry, voltage and capacity as a user picks them.</summary>
    Friend Sub SetUpBattery(ByVal f As Form1, ByVal chemistry As String, ByVal volt As String, ByVal mAh As String)
        Choose(f.cboAkkusystem, chemistry)
        Choose(f.cboNennU, volt)
        f.txtNennC.Text = mAh
        Pump(50)
    End Sub

    Private Sub Watch_Tick(sender As Object, e As EventArgs) Handles Watch.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case form.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(Field(form, "msgbox_text")))
                    Dim buttons As MessageBoxButtons = CType(Field(form, "msgbox_buttons"), MessageBoxButtons)
                    form.DialogResult = If(buttons = MessageBoxButtons.YesNo, Reply, DialogResult.OK)
                Case "DialogForm"
                    Dim dialog As Object = Field(form, "owner")
                    If TypeOf dialog Is FileDialog Then
                        If FileName Is Nothing Then
                            CType(Field(dialog, "cancelButton"), Button).PerformClick()
                        Else
                            CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = FileName
                            CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                        End If
                    End If
                Case "PrintPreviewDialog"
                    Dim doc = CType(form, PrintPreviewDialog).Document
                    Dim controller As New Drawing.Printing.PreviewPrintController
                    doc.PrintController = controller
                    doc.Print()
                    PrintedPage = New Bitmap(controller.GetPreviewPageInfo()(0).Image)
                    form.Close()
                Case "frmSteps"
                    If OnSteps IsNot Nothing Then
                        Dim todo = OnSteps
                        OnSteps = Nothing
                        form.BeginInvoke(Sub()
                                             todo(CType(form, frmSteps))
                                             form.Close()
                                         End Sub)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The serial cable: socat links the port name in the working folder to PORT.device, where the
    ''' device stand-in answers with the options given.
    ''' </summary>
    Friend Class Cable
        Implements IDisposable

        Private ReadOnly Link, Device As Process
        Private ReadOnly Port As String

        Sub New(ByVal port As String, ByVal ParamArray options As String())
            Me.Port = Path.GetFullPath(port)
            Link = Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={Me.Port} pty,raw,echo=0,link={Me.Port}.device") With {.UseShellExecute = False})
            WaitFor(Function() File.Exists(Me.Port & ".device"), 10)
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "stubs", "Device", "bin", "Debug", "Device.exe"))
                dir = dir.Parent
            Loop
            Device = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(dir.FullName, "stubs", "Device", "bin", "Debug", "Device.exe")}"" ""{Me.Port}.device"" {String.Join(" ", options)}") With {.UseShellExecute = False})
            Pump(500)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each p In {Device, Link}
                If Not p.HasExited Then p.Kill()
                p.WaitForExit()
            Next
            File.Delete(Port) : File.Delete(Port & ".device")
        End Sub
    End Class
End Module
