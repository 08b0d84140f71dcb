' Stand-in for the Windows host's version report, not part of the program: Mono reports "Unix ..." where
' Windows reports "Microsoft Windows NT 6.1.7601 ...". It sets the text of Environment.OSVersion.ToString to
' "Microsoft Windows NT " & WINDOWS_VERSION (6.1.7601 when unset), then runs the program named by its first
' argument with the other arguments. Only that text changes: Mono's WinForms still sees its own platform.
Public Module WindowsVersion
    Public Sub SetVersion(ByVal version As String)
        Dim field As FieldInfo = GetType(OperatingSystem).GetField("_versionString", BindingFlags.Instance Or BindingFlags.NonPublic)
        field.SetValue(Environment.OSVersion, "Microsoft Windows NT " & version)
    End Sub

    Public Sub Main(ByVal args As String())
        Dim version As String = Environment.GetEnvironmentVariable("WINDOWS_VERSION")
        SetVersion(If(String.IsNullOrEmpty(version), "6.1.7601", version))
        Dim entry As MethodInfo = Assembly.LoadFrom(args(0)).EntryPoint
        entry.Invoke(Nothing, New Object() {args.Skip(1).ToArray()})
    End Sub
End Module
