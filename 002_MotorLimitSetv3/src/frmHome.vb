<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmHome
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The tooltip provider is exposed publicly so code outside the form can attach tips to its
    ''' controls.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers attach to this port's events with Handles clauses instead of
    ''' AddHandler.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents lblCD As System.Windows.Forms.Label
    Public WithEvents lblError As System.Windows.Forms.Label
    ''' <summary>
    ''' A VB6-style control array whose menu items share event handlers and are told apart by their
    ''' index.
    ''' </summary>
    Public WithEvents mnuCom As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray

    ''' <summary>
    ''' GetTickCount gives the milliseconds of the system's monotonic clock as a Long, so a delay
    ''' added to it cannot overflow and it does not wrap with the uptime.
    ''' </summary>
    Private Function GetTickCount() As Long
        ' Converts raw ticks to milliseconds by integer division by the ticks per millisecond; for
        ' example, with Frequency 10,000,000 the divisor is 10,000, so a timestamp of 25,000,000
        ' gives 2500.
        Return Stopwatch.GetTimestamp() \ (Stopwatch.Frequency \ 1000)
    End Function

    Dim OSW As System.IO.StreamWriter
    Dim OSR As System.IO.StreamReader
    Public intCount As Short

    Public j As Integer
    Public total As Integer

    ''' <summary>
    ''' RED and GREEN are typed Object, so any member access on them is late-bound and checked only
    ''' at run time.
    ''' </summary>
    Public RED As Object
    Public GREEN As Object
    Public WHITE As String


    Dim blnConnected As Boolean

    ''' <summary>
    ''' VB array bounds are upper indexes, so b(6) and aa(6) each hold seven elements, 0 through 6.
    ''' </summary>
    Dim b(6) As String
    Dim aa(6) As String
    Dim c(2) As Short

    ''' <summary>
    ''' intCK has five slots, indexes 0 to 4.
    ''' </summary>
    Dim intCK(4) As Short
    Dim cs As String

    Dim intIPa(6) As Short
    Dim totalG1 As Short
    Dim totalG2 As Short
    Dim tract As Short
    Dim mult As Short

    Dim myPort As Array
    ''' <summary>
    ''' The receive buffer holds 36 bytes, indexes 0 through 35; reading past index 35 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim rcvBuf(35) As Byte
    Dim i As Integer

    Dim ipHb As Short
    Dim IpMb As Short
    Dim ipLb As Short
    Dim strInput As String
    Dim strc As String
    Dim input(4) As Integer

    Dim dah As Short
    Dim dam As Short
    Dim dal As Short
    Dim tah As Short

    Dim tam As Short
    Dim tal As Short
    Dim KP As String

    Dim b1cop As Short
    Dim b1opvh As Short

    Dim b1opvl As Short
    Dim b2cop As Short
    Dim b3cop As Short
    Dim b4cop As Short
    Dim b5cop As Short
    Dim b6cop As Short
    Dim b7cop As Short
    Dim b8cop As Short

    Dim b1coh As Short
    Dim b1ohvh As Short
    Dim b1ohvl As Short
    Dim b2coh As Short
    Dim b3coh As Short
    Dim b4coh As Short
    Dim b5coh As Short
    Dim b6coh As Short
    Dim b7coh As Short
    Dim b8coh As Short

    Dim b1cor As Short
    Dim b1orvh As Short

    Dim b1orvl As Short
    Dim b2cor As Short
    Dim b3cor As Short
    Dim b4cor As Short
    Dim b5cor As Short
    Dim b6cor As Short
    Dim b7cor As Short
    Dim b8cor As Short

    Dim b1ac As Short
    Dim b2ac As Short

    Dim dat As Integer

    Dim lock As String
    Dim lock2 As String
    Dim lock3 As String
    Dim lock4 As String
    Dim lock5 As String
    Dim lock6 As String
    Dim lock7 As String
    Dim lock8 As String
    Dim lockA1 As String
    Dim lockA2 As String
    Dim lockA3 As String

    Dim P As Short
    Dim R As Short
    Dim H As Short
    Dim ip1 As String
    Dim ip2 As String
    Dim ip3 As String
    Dim ip4 As String
    Dim ip5 As String
    Dim ip6 As String
    Dim ip7 As String
    Dim ip8 As String
    Dim ip9 As String
    Dim ip10 As String
    Dim ip11 As String
    Dim ip12 As String
    Dim ip13 As String
    Dim ip14 As String
    Dim ip15 As String
    Dim ip16 As String
    Dim ip17 As String
    Dim ip18 As String
    Dim ip19 As String
    Dim ip20 As String
    Dim ip21 As String
    Dim ip22 As String
    Dim ip23 As String
    Dim ip24 As String

    Dim ipAP As String
    Dim ipAH As String
    Dim ipAR As String

    ''' <summary>
    ''' sga holds 26 Shorts, indexes 0 to 25.
    ''' </summary>
    Dim sga(25) As Short
    Dim ci As Short
    Dim answer As String
    Dim ppa As String
    Dim pri As String
    Dim oops As String
    Dim ipoops As String
    Dim ipoff As Integer
    Dim whoops As String

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' InitializeComponent creates and wires every designer control, so fields such as
        ' SerialPort1 and lblError stay Nothing until it runs.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path managed
        ' components are left alone.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, whether or not components existed.
        MyBase.Dispose(Disposing)
    End Sub

End Class
