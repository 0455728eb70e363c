' Stands in for the MigraDoc library: DdlWriter/DdlReader (MigraDoc.DocumentObjectModel.IO), own code
' written from the program's callers. The text is this stand-in's own plain serialisation of the model,
' one line per object or value, read back only by DdlReader:
'   "+ Type" (element) or "@key Type" (named part) opens an object, "=key value" sets a value, "." closes it.
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace MigraDoc.DocumentObjectModel.IO

    Public Class DdlWriter
        Private ReadOnly mStream As Stream

        Public Sub New(stream As Stream)
            mStream = stream
        End Sub

        Public Sub WriteDocument(doc As DocumentObject)
            Dim b = Encoding.UTF8.GetBytes(WriteToString(doc))
            mStream.Write(b, 0, b.Length)
            mStream.Flush()
        End Sub

        Public Shared Function WriteToString(doc As DocumentObject) As String
            Dim sb As New StringBuilder
            W(doc, "+", sb)
            Return sb.ToString()
        End Function

        Private Shared Sub W(o As DocumentObject, role As String, sb As StringBuilder)
            sb.Append(role).Append(" "c).Append(o.GetType().FullName).Append(vbLf)
            For Each kv In o.Vals
                sb.Append("="c).Append(kv.Key).Append(" "c).Append(Enc(kv.Value)).Append(vbLf)
            Next
            For Each kv In o.Parts
                W(kv.Value, "@" & kv.Key, sb)
            Next
            For Each el In o.Elems
                W(el, "+", sb)
            Next
            sb.Append("."c).Append(vbLf)
        End Sub

        Private Shared Function Enc(v As Object) As String
            Dim ci = CultureInfo.InvariantCulture
            Select Case True
                Case TypeOf v Is String
                    Return "s" & CStr(v).Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n")
                Case TypeOf v Is Boolean
                    Return If(CBool(v), "b1", "b0")
                Case TypeOf v Is Unit
                    Return "u" & CType(v, Unit).Point.ToString("R", ci)
                Case TypeOf v Is Color
                    Dim c = CType(v, Color)
                    Return "c" & String.Join(",", c.A, c.R, c.G, c.B)
                Case TypeOf v Is Double
                    Return "d" & CDbl(v).ToString("R", ci)
                Case Else
                    Return "i" & CInt(v).ToString(ci)
            End Select
        End Function
    End Class

    Public Class DdlReader
        Private ReadOnly mText As String

        Public Sub New(stream As Stream)
            Using r As New StreamReader(stream, Encoding.UTF8, False, 4096, True)
                mText = r.ReadToEnd()
            End Using
        End Sub

        Friend Sub New(text As String)
            mText = text
        End Sub

        Public Function ReadDocument() As Document
            Return CType(ReadObject(), Document)
        End Function

        Friend Function ReadObject() As DocumentObject
            Dim stack As New Stack(Of DocumentObject)
            Dim asm = GetType(DocumentObject).Assembly
            For Each ln In mText.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Select Case ln(0)
                    Case "+"c, "@"c
                        Dim sp = ln.IndexOf(" "c)
                        Dim o = CType(Activator.CreateInstance(asm.GetType(ln.Substring(sp + 1), True), True), DocumentObject)
                        If stack.Count > 0 Then
                            If ln(0) = "+"c Then stack.Peek().Put(o) Else stack.Peek().SetPart(ln.Substring(1, sp - 1), o)
                        End If
                        stack.Push(o)
                    Case "="c
                        Dim sp = ln.IndexOf(" "c)
                        stack.Peek().Vals(ln.Substring(1, sp - 1)) = Dec(ln.Substring(sp + 1))
                    Case "."c
                        Dim o = stack.Pop()
                        If stack.Count = 0 Then Return o
                End Select
            Next
            Throw New InvalidDataException("DDL text ends before its document does.")
        End Function

        Private Shared Function Dec(s As String) As Object
            Dim ci = CultureInfo.InvariantCulture
            Dim v = s.Substring(1)
            Select Case s(0)
                Case "s"c
                    Dim sb As New StringBuilder
                    Dim i = 0
                    While i < v.Length
                        If v(i) = "\"c AndAlso i + 1 < v.Length Then
                            i += 1
                            sb.Append(If(v(i) = "n"c, vbLf, If(v(i) = "r"c, vbCr, v(i).ToString())))
                        Else
                            sb.Append(v(i))
                        End If
                        i += 1
                    End While
                    Return sb.ToString()
                Case "b"c
                    Return v = "1"
                Case "u"c
                    Return New Unit(Double.Parse(v, ci))
                Case "c"c
                    Dim p = v.Split(","c).Select(Function(x) Byte.Parse(x, ci)).ToArray()
                    Return New Color(p(0), p(1), p(2), p(3))
                Case "d"c
                    Return Double.Parse(v, ci)
                Case Else
                    Return Integer.Parse(v, ci)
            End Select
        End Function
    End Class
End Namespace
