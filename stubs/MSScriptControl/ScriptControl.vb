' Stand-in for the Microsoft Script Control 1.0 (COM, msscript.ocx, MSScriptControl.ScriptControl). The script runs as
' Visual Basic compiled by Roslyn (Option Strict Off, Option Explicit Off); objects added with AddObject are reachable
' by their names, late bound.

Namespace MSScriptControl

    Public Class ScriptControl

        Private Shared ReadOnly _compiled As New Dictionary(Of String, Type)
        Private ReadOnly _objects As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _code As New System.Text.StringBuilder

        ''' <summary>
        ''' Language is only stored here. Every script is compiled as Visual Basic .NET, so
        ''' VBScript-only syntax such as Set fails, unlike the real control, which runs VBScript.
        ''' </summary>
        Public Property Language As String = "VBScript"

        ''' <summary>
        ''' AddMembers is ignored, so the object's members never become global names, unlike the
        ''' real control when it is True.
        ''' </summary>
        Public Sub AddObject(ByVal Name As String, ByVal [Object] As Object, Optional ByVal AddMembers As Boolean = False)
            If _objects.ContainsKey(Name) Then Throw New ArgumentException("The name '" & Name & "' is already in use.")
            _objects.Add(Name, [Object])
        End Sub

        Public Sub AddCode(ByVal Code As String)
            _code.AppendLine(Code)
        End Sub

        Public Function Eval(ByVal Expression As String) As Object
            Return Execute("Function Eval__() As Object" & vbLf & "Return " & Expression & vbLf & "End Function")
        End Function

        Public Sub ExecuteStatement(ByVal Statement As String)
            Execute("Sub Eval__()" & vbLf & Statement & vbLf & "End Sub")
        End Sub

        ''' <summary>Drops the added objects and code.</summary>
        Public Sub Reset()
            _objects.Clear()
            _code.Clear()
        End Sub

        Private Function Execute(ByVal entry As String) As Object
            Dim source As New System.Text.StringBuilder("Public Module Script__" & vbLf)
            For Each name As String In _objects.Keys
                source.Append("Public ").Append(name).Append(" As Object" & vbLf)
            Next
            source.Append(_code).Append(vbLf).Append(entry).Append(vbLf & "End Module")
            Dim text As String = source.ToString
            Dim scriptType As Type = Nothing
            SyncLock _compiled
                If Not _compiled.TryGetValue(text, scriptType) Then
                    scriptType = Compile(text)
                    _compiled.Add(text, scriptType)
                End If
                For Each item In _objects
                    scriptType.GetField(item.Key, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase).SetValue(Nothing, item.Value)
                Next
                Try
                    Return scriptType.GetMethod("Eval__").Invoke(Nothing, Nothing)
                Catch ex As TargetInvocationException
                    Throw New Exception(ex.InnerException.Message, ex.InnerException)
                End Try
            End SyncLock
        End Function

        Private Shared Function Compile(ByVal text As String) As Type
            Dim options As New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary, optionStrict:=OptionStrict.Off, optionExplicit:=False, optionInfer:=True, globalImports:=GlobalImport.Parse("System", "Microsoft.VisualBasic"))
            Dim references = {GetType(Object), GetType(Uri), GetType(Enumerable), GetType(Microsoft.VisualBasic.Interaction)}.Select(Function(t) MetadataReference.CreateFromFile(t.Assembly.Location))
            Dim compilation = VisualBasicCompilation.Create("Script" & Guid.NewGuid.ToString("N"), {VisualBasicSyntaxTree.ParseText(text)}, references, options)
            Using image As New IO.MemoryStream
                Dim result = compilation.Emit(image)
                If Not result.Success Then
                    Throw New Exception("Script error: " & String.Join("; ", result.Diagnostics.Where(Function(d) d.Severity = DiagnosticSeverity.Error).Select(Function(d) d.GetMessage())))
                End If
                Return Assembly.Load(image.ToArray).GetType("Script__")
            End Using
        End Function

    End Class

End Namespace
