' Stand-in for Windows' netsh, which this machine lacks. It serves two commands on a plain rule file,
' firewall-rules.txt in $NETSH_RULES_DIR (default the temp folder), one rule a line:
'   advfirewall firewall add rule name=<name> <settings>   appends the rule
'   advfirewall firewall delete rule name=<name>           removes the rules of that name
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim command As Match = Regex.Match(String.Join(" ", args).Replace("""", ""),
                                           "^advfirewall firewall (add|delete) rule (name=(.*?)(?= \w+=|$).*)$")
        If Not command.Success Then
            Console.Error.WriteLine("usage: netsh advfirewall firewall add|delete rule name=<name> ...")
            Return 1
        End If

        Dim folder As String = Environment.GetEnvironmentVariable("NETSH_RULES_DIR")
        If String.IsNullOrEmpty(folder) Then folder = Path.GetTempPath()
        Dim file As String = Path.Combine(folder, "firewall-rules.txt")

        Dim name As String = command.Groups(3).Value
        Dim rules As New List(Of String)
        If IO.File.Exists(file) Then rules.AddRange(IO.File.ReadAllLines(file))
        rules.RemoveAll(Function(rule) Regex.Match(rule, "^name=(.*?)(?= \w+=|$)").Groups(1).Value = name)
        If command.Groups(1).Value = "add" Then rules.Add(command.Groups(2).Value)
        IO.File.WriteAllLines(file, rules)
        Return 0
    End Function
End Module
