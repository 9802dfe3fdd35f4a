' Stand-in for the device clock, compiled into the program only where the OS is not Windows
' (see src/xbTimeSync.vbproj). Mono cannot set the clock, and the machine's clock must not be
' changed here: the setters leave it alone and write what they were given to standard output.
' Being a module of the program's own namespace, it takes precedence over
' Microsoft.VisualBasic.DateAndTime for the unqualified Today and TimeOfDay in frmMain.Sync.
Public Module DeviceClock

    Public Property Today() As Date
        Get
            Return DateAndTime.Today
        End Get
        Set(ByVal Value As Date)
            Console.WriteLine("Today <- " & Value.ToString("yyyy-MM-dd"))
        End Set
    End Property

    Public Property TimeOfDay() As Date
        Get
            Return DateAndTime.TimeOfDay
        End Get
        Set(ByVal Value As Date)
            Console.WriteLine("TimeOfDay <- " & Value.ToString("HH:mm:ss"))
        End Set
    End Property
End Module
