Imports System.Reflection

''' <summary>
''' Runs every public Sub of the modules whose names end in "Tests", StartTests first, each after
''' Clean, and ends with the line "N passed, N failed". With an argument it is the program itself
''' started for one run that must end (see StartTests).
''' </summary>
Module TestRunner

    <STAThread()> _
    Function Main(ByVal args As String()) As Integer

        If args.Length > 0 Then Return StartTests.RunProgram(args(0))

        Dim intPassed, intFailed As Integer
        My.Settings.Reset()
        ' Mono's file dialogs complain when the desktop folder they start in is missing.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Dim typTests As New List(Of Type)
        For Each typ As Type In GetType(TestRunner).Assembly.GetTypes()
            If typ.Name.EndsWith("Tests") Then typTests.Add(typ)
        Next
        typTests.Sort(Function(a, b) If(a Is GetType(StartTests), -1, If(b Is GetType(StartTests), 1, String.Compare(a.Name, b.Name))))

        For Each typ As Type In typTests
            Dim subTests As New List(Of MethodInfo)(typ.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly))
            subTests.Sort(Function(a, b) a.MetadataToken.CompareTo(b.MetadataToken))
            For Each subTest As MethodInfo In subTests
                If subTest.GetParameters().Length > 0 Or subTest.ReturnType IsNot GetType(Void) Then Continue For
                Clean()
                Try
                    subTest.Invoke(Nothing, Nothing)
                    If Messages.Exists(Function(m) m.StartsWith("unanswered")) Then Throw New Exception(Messages.Find(Function(m) m.StartsWith("unanswered")))
                    If Dialogs.Pending > 0 Then Throw New Exception(Dialogs.Pending & " expected dialog(s) did not open")
                    intPassed += 1
                    Console.WriteLine("PASS " & typ.Name & "." & subTest.Name)
                Catch ex As TargetInvocationException
                    intFailed += 1
                    Console.WriteLine("FAIL " & typ.Name & "." & subTest.Name & ": " & ex.InnerException.ToString() & vbLf & "  dialogs: " & String.Join(" / ", Messages))
                Catch ex As Exception
                    intFailed += 1
                    Console.WriteLine("FAIL " & typ.Name & "." & subTest.Name & ": " & ex.Message)
                End Try
                Dialogs.Clear()
            Next
        Next

        Console.WriteLine(intPassed & " passed, " & intFailed & " failed")
        Return If(intFailed = 0, 0, 1)

    End Function

    ''' <summary>The program's folder: the runner's own, as Application.StartupPath gives it.</summary>
    Public ReadOnly Property Here() As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>Removes what a test may leave beside the program and resets the module state.</summary>
    Public Sub Clean()
        For Each strDir As String In {"data", "bin", "dataxx", "binxx", "output", "work", "SAMPLE_01", "out.img"}
            If IO.Directory.Exists(Here & "/" & strDir) Then IO.Directory.Delete(Here & "/" & strDir, True)
        Next
        IO.Directory.CreateDirectory(Here & "/output")
        IO.Directory.CreateDirectory(Here & "/work")
        gstrPath = Here
        gstrFile = ""
        gstrTC300 = Here & "/TC300EX.exe"
        frmMain.mnuConfigSaved.Checked = True
    End Sub

    ''' <summary>Copies the sample firmware's decoded files (../sample) into a folder.</summary>
    Public Sub CopySample(ByVal strTarget As String)
        My.Computer.FileSystem.CopyDirectory(Here & "/../../../../sample/data", strTarget & "/data", True)
        My.Computer.FileSystem.CopyDirectory(Here & "/../../../../sample/bin", strTarget & "/bin", True)
    End Sub

    ''' <summary>Unpacks an image with the TC300EX stand-in into bin and data under strFolder.</summary>
    Public Sub Decode(ByVal strImage As String, ByVal strFolder As String)
        Process.Start(New ProcessStartInfo("mono", "TC300EX.exe /DECODE /FILENAME=""" & strImage & """ /BIN=" & strFolder & "/bin /DATA=" & strFolder & "/data") With {.UseShellExecute = False, .WorkingDirectory = Here}).WaitForExit()
    End Sub

    Public ReadOnly Property SampleImage() As String
        Get
            Return IO.Path.GetFullPath(Here & "/../../../../sample/sample.img")
        End Get
    End Property

    Public Sub Check(ByVal blnOK As Boolean, ByVal strWhat As String)
        If Not blnOK Then Throw New Exception(strWhat)
    End Sub

    Public Sub Same(ByVal objExpected As Object, ByVal objActual As Object, ByVal strWhat As String)
        If Not Object.Equals(objExpected, objActual) AndAlso Not (objExpected IsNot Nothing AndAlso objActual IsNot Nothing AndAlso objExpected.ToString() = objActual.ToString()) Then
            Throw New Exception(strWhat & ": expected <" & If(objExpected, "Nothing").ToString() & "> but was <" & If(objActual, "Nothing").ToString() & ">")
        End If
    End Sub

End Module
