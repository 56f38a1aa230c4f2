''' <summary>
''' The program: it starts with the probe-type chooser (StartupUri).
''' </summary>
Class Application

    ''' <summary>
    ''' The boxes hold numbers with a decimal point, and the preview and the probe files need one,
    ''' so numbers are read and written as on a system whose decimal separator is a point.
    ''' </summary>
    Public Sub New()
        Global.System.Threading.Thread.CurrentThread.CurrentCulture = Global.System.Globalization.CultureInfo.InvariantCulture
    End Sub

    ''' <summary>
    ''' Information about the program's assembly, such as the folder of the exe.
    ''' </summary>
    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
