' Stand-in for ElectroFloAccessXMLConvert.exe, which turns a legacy Access (Jet 4 database) .eflo model into the XML
' model format in place; it is not in the repository and no package registry serves it. GLBFile.OpenModelSelector
' starts it as  ElectroFloAccessXMLConvert.exe "<file>"  for a model file that is neither XML, .epak nor an old text
' deck, waits, then reads the same file as XML. Access databases cannot be read on this machine, so this stand-in
' leaves the file as it is, says so on the error output and exits with 1: the GUI's XML read then fails and reports
' the error, instead of waiting on a converter that is not there.
Module AccessXMLConvert
    Function Main(ByVal args As String()) As Integer
        Console.Error.WriteLine("ElectroFloAccessXMLConvert: " & If(args.Length > 0, """" & args(0) & """", "the model") &
                                " is an Access database model. Access models cannot be converted on this machine; the file was left as it is.")
        Return 1
    End Function
End Module
