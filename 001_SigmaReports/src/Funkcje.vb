Imports System.CodeDom.Compiler

Module Funkcje

    ''' <summary>
    ''' Evaluates a VB expression given as text at run time by compiling it into a throwaway class
    ''' and calling it. When compiling or running fails, it shows a message box and returns Nothing.
    ''' </summary>
    Public Function EVal(ByVal Kod_wyrazenia As String) As Object
        Dim Compiler As New Microsoft.VisualBasic.VBCodeProvider
        Dim Params As New System.CodeDom.Compiler.CompilerParameters
        Dim Kod_Temp As String
        Params.GenerateInMemory = True
        ' The expression is placed inside parentheses as the method body. For example, "2 + 3 * 4"
        ' yields 14, and because System.Math is imported, "Sqrt(16)" yields 4.0.
        Kod_Temp = "Imports Microsoft.VisualBasic " & vbNewLine & _
            "Imports System.Math " & vbNewLine & _
            "Public Class FunkcjaTemp " & vbNewLine & _
            "    Dim Wynik As Object " & vbNewLine & _
            "    Public Function Fun() " & vbNewLine & _
            "         Me.Wynik = (" & Kod_wyrazenia & ")" & vbNewLine & _
            "         Return Me.Wynik " & vbNewLine & _
            "    End Function " & vbNewLine & _
                "End Class " & vbNewLine

        Dim Results As CompilerResults = Compiler.CompileAssemblyFromSource(Params, Kod_Temp)

        Dim ev As Object = Nothing
        If Not Results.Errors.HasErrors Then
            Dim cl As Object = Results.CompiledAssembly.CreateInstance("FunkcjaTemp")
            Try
                ' This is a late-bound call, and VB matches fun to Fun regardless of case.
                ev = cl.fun()
            Catch ex As Exception
                MsgBox("Eval : " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        Else
            ' Only the first compiler error is shown, together with the expression text.
            MsgBox("Eval : " & Kod_wyrazenia & " : " & Results.Errors(0).ErrorText, MsgBoxStyle.Exclamation)
        End If
        Return ev
    End Function

End Module
