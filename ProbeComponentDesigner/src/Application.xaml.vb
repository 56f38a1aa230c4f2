''' <summary>
''' The program: it starts with the probe-type chooser (StartupUri).
''' </summary>
Class Application

    ''' <summary>
    ''' Information about the program's assembly, such as the folder of the exe.
    ''' </summary>
    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
