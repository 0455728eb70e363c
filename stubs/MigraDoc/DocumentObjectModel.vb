' Stands in for the MigraDoc library: its document object model (MigraDoc.DocumentObjectModel),
' own code written from the program's callers.
Imports System.Globalization

Namespace MigraDoc.DocumentObjectModel

    ''' <summary>Base of every document object: set values (Vals), named parts (Parts), child elements (Elems).</summary>
    Public MustInherit Class DocumentObject
        Friend Vals As New Dictionary(Of String, Object)
        Friend Parts As New Dictionary(Of String, DocumentObject)
        Friend Elems As New List(Of DocumentObject)
        Private mParent As DocumentObject

        Public ReadOnly Property Parent As DocumentObject
            Get
                Return mParent
            End Get
        End Property

        Public ReadOnly Property Document As Document
            Get
                Dim o As DocumentObject = Me
                While o IsNot Nothing AndAlso TypeOf o IsNot Document
                    o = o.mParent
                End While
                Return CType(o, Document)
            End Get
        End Property

        Friend Function G(k As String, d As Object) As Object
            Dim o As Object = Nothing
            Return If(Vals.TryGetValue(k, o), o, d)
        End Function

        Friend Function Part(Of T As {DocumentObject, New})(k As String) As T
            Dim o As DocumentObject = Nothing
            If Not Parts.TryGetValue(k, o) Then o = New T : SetPart(k, o)
            Return CType(o, T)
        End Function

        Friend Function HasPart(k As String) As DocumentObject
            Dim o As DocumentObject = Nothing
            Parts.TryGetValue(k, o)
            Return o
        End Function

        Friend Sub SetPart(k As String, o As DocumentObject)
            o.mParent = Me : Parts(k) = o
        End Sub

        Friend Function Put(Of T As DocumentObject)(o As T) As T
            o.mParent = Me : Elems.Add(o)
            Return o
        End Function

        ''' <summary>Deep copy: values, parts and elements; the copy has no parent.</summary>
        Friend Function Copy() As DocumentObject
            Dim o = CType(Activator.CreateInstance(Me.GetType(), True), DocumentObject)
            For Each kv In Vals : o.Vals(kv.Key) = kv.Value : Next
            For Each kv In Parts : o.SetPart(kv.Key, kv.Value.Copy()) : Next
            For Each el In Elems : o.Put(el.Copy()) : Next
            Return o
        End Function
    End Class

    Public MustInherit Class DocumentObjectCollection
        Inherits DocumentObject
        Implements IEnumerable(Of DocumentObject)

        Public ReadOnly Property Count As Integer
            Get
                Return Elems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of DocumentObject) Implements IEnumerable(Of DocumentObject).GetEnumerator
            Return Elems.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Elems.GetEnumerator()
        End Function
    End Class

    Public Class DocumentElements
        Inherits DocumentObjectCollection
        Default Public ReadOnly Property Item(i As Integer) As DocumentObject
            Get
                Return Elems(i)
            End Get
        End Property
    End Class

    Public Class Sections
        Inherits DocumentObjectCollection
        Default Public ReadOnly Property Item(i As Integer) As Section
            Get
                Return CType(Elems(i), Section)
            End Get
        End Property
    End Class

    ''' <summary>A length, held in points. Strings such as "5.5cm", "8pt", "10mm", "1in"; bare numbers are points.</summary>
    Public Structure Unit
        ''' <summary>
        ''' Only a point value is held, with no unit type and no empty state. The library's Unit
        ''' also records its UnitType and can be empty.
        ''' </summary>
        Private pt As Double

        Public Sub New(point As Double)
            pt = point
        End Sub

        Public ReadOnly Property Point As Double
            Get
                Return pt
            End Get
        End Property

        Public Shared Function FromCentimeter(cm As Double) As Unit
            Return New Unit(cm * 72 / 2.54)
        End Function

        Public Shared Function FromPoint(p As Double) As Unit
            Return New Unit(p)
        End Function

        Public Shared Widening Operator CType(p As Double) As Unit
            Return New Unit(p)
        End Operator

        Private Shared ReadOnly PerUnit As New Dictionary(Of String, Double) From {{"cm", 72 / 2.54}, {"mm", 7.2 / 2.54}, {"in", 72}, {"pt", 1}, {"pc", 12}}

        Public Shared Widening Operator CType(s As String) As Unit
            s = s.Trim().ToLowerInvariant()
            Dim f As Double = 1
            If s.Length > 2 AndAlso PerUnit.ContainsKey(s.Substring(s.Length - 2)) Then
                f = PerUnit(s.Substring(s.Length - 2))
                s = s.Substring(0, s.Length - 2).Trim()
            End If
            Return New Unit(If(s = "", 0, Double.Parse(s, CultureInfo.InvariantCulture)) * f)
        End Operator

        ''' <summary>
        ''' The result is always in points with a pt suffix, so a Unit made from "2.5cm" prints as
        ''' about 70.87pt. The library's Unit keeps the unit it was made in and prints in that unit.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return pt.ToString("R", CultureInfo.InvariantCulture) & "pt"
        End Function
    End Structure

    Public Structure Color
        Public ReadOnly A As Byte, R As Byte, G As Byte, B As Byte

        Public Sub New(r As Byte, g As Byte, b As Byte)
            Me.New(255, r, g, b)
        End Sub

        Public Sub New(a As Byte, r As Byte, g As Byte, b As Byte)
            Me.A = a : Me.R = r : Me.G = g : Me.B = b
        End Sub

        Public Shared Function FromRgb(r As Byte, g As Byte, b As Byte) As Color
            Return New Color(r, g, b)
        End Function
    End Structure

    Public NotInheritable Class Colors
        Public Shared ReadOnly Black As New Color(0, 0, 0)
        Public Shared ReadOnly White As New Color(255, 255, 255)
        Public Shared ReadOnly Blue As New Color(0, 0, 255)
        Public Shared ReadOnly Green As New Color(0, 128, 0)
        Public Shared ReadOnly Red As New Color(255, 0, 0)
        Public Shared ReadOnly Transparent As New Color(0, 255, 255, 255)
    End Class

    Public Enum ParagraphAlignment
        Left
        Center
        Right
        Justify
    End Enum

    <Flags> Public Enum TextFormat
        Bold = 1
        Italic = 2
    End Enum

    Public Enum LineSpacingRule
        [Single]
    End Enum

    Public Enum TabAlignment
        ''' <summary>
        ''' Center is the only member, so a tab stop whose alignment was never set reads as Center
        ''' here. In the library, TabAlignment starts with Left, which is the default.
        ''' </summary>
        Center
    End Enum

    Public Class Font
        Inherits DocumentObject

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String
            Get
                Return G("Name", "")
            End Get
            Set(value As String)
                Vals("Name") = value
            End Set
        End Property

        Public Property Size As Unit
            Get
                ' An unset Size reads as 10 points here. The library's Font leaves an unset size
                ' empty, so the value comes from the style.
                Return G("Size", New Unit(10))
            End Get
            Set(value As Unit)
                Vals("Size") = value
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return G("Bold", False)
            End Get
            Set(value As Boolean)
                Vals("Bold") = value
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Return G("Italic", False)
            End Get
            Set(value As Boolean)
                Vals("Italic") = value
            End Set
        End Property

        Public Property Subscript As Boolean
            Get
                Return G("Subscript", False)
            End Get
            Set(value As Boolean)
                Vals("Subscript") = value
            End Set
        End Property

        Public Property Color As Color
            Get
                ' An unset Color reads as black here. The library's Font gives an empty color when
                ' none is set, and the style decides.
                Return G("Color", Colors.Black)
            End Get
            Set(value As Color)
                Vals("Color") = value
            End Set
        End Property
    End Class

    Public Class TabStop
        Inherits DocumentObject
        Public Property Position As Unit
            Get
                Return G("Position", New Unit(0))
            End Get
            Set(value As Unit)
                Vals("Position") = value
            End Set
        End Property

        Public Property Alignment As TabAlignment
            Get
                Return G("Alignment", 0)
            End Get
            Set(value As TabAlignment)
                Vals("Alignment") = value
            End Set
        End Property
    End Class

    Public Class ParagraphFormat
        Inherits DocumentObject

        Public Property Alignment As ParagraphAlignment
            Get
                Return G("Alignment", 0)
            End Get
            Set(value As ParagraphAlignment)
                Vals("Alignment") = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return Part(Of Font)("Font")
            End Get
        End Property

        Public Property SpaceBefore As Unit
            Get
                Return G("SpaceBefore", New Unit(0))
            End Get
            Set(value As Unit)
                Vals("SpaceBefore") = value
            End Set
        End Property

        Public Property SpaceAfter As Unit
            Get
                Return G("SpaceAfter", New Unit(0))
            End Get
            Set(value As Unit)
                Vals("SpaceAfter") = value
            End Set
        End Property

        Public Property LineSpacingRule As LineSpacingRule
            Get
                Return G("LineSpacingRule", 0)
            End Get
            Set(value As LineSpacingRule)
                Vals("LineSpacingRule") = value
            End Set
        End Property

        Public Function AddTabStop(position As Unit, alignment As TabAlignment) As TabStop
            Return Put(New TabStop With {.Position = position, .Alignment = alignment})
        End Function
    End Class

    Public Class Border
        Inherits DocumentObject

        Public Property Width As Unit
            Get
                Return G("Width", New Unit(0))
            End Get
            Set(value As Unit)
                Vals("Width") = value
            End Set
        End Property
    End Class

    ''' <summary>All four borders.</summary>
    Public Class Borders
        Inherits Border
    End Class

    Public Class Shading
        Inherits DocumentObject
        Public Property Color As Color
            Get
                ' An unset shading color reads as Transparent here. The library's Shading gives an
                ' empty color when none is set.
                Return G("Color", Colors.Transparent)
            End Get
            Set(value As Color)
                Vals("Color") = value
            End Set
        End Property
    End Class

    Public Class Style
        Inherits DocumentObject

        Public Property Name As String
            Get
                Return G("Name", "")
            End Get
            Set(value As String)
                Vals("Name") = value
            End Set
        End Property

        Public Property BaseStyle As String
            Get
                Return G("BaseStyle", "")
            End Get
            Set(value As String)
                Vals("BaseStyle") = value
            End Set
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return Part(Of ParagraphFormat)("Format")
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return ParagraphFormat.Font
            End Get
        End Property
    End Class

    Public NotInheritable Class StyleNames
        Public Const Normal As String = "Normal"
        Public Const Heading1 As String = "Heading1"
        Public Const Heading2 As String = "Heading2"
        Public Const Heading3 As String = "Heading3"
        Public Const Heading4 As String = "Heading4"
        Public Const Header As String = "Header"
        Public Const Footer As String = "Footer"
    End Class

    ''' <summary>The document's styles by name. The built-in ones (Normal, Heading1-4, Header, Footer) exist from the start.</summary>
    Public Class Styles
        Inherits DocumentObjectCollection
        Friend Shared ReadOnly BuiltIn As String() = {"Normal", "Heading1", "Heading2", "Heading3", "Heading4", "Header", "Footer"}

        Friend Function Find(name As String) As Style
            Return Elems.Cast(Of Style).FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Default Public ReadOnly Property Item(name As String) As Style
            Get
                Dim s = Find(name)
                ' Built-in styles are added only when first looked up, so Count and enumeration
                ' leave out any that have not been asked for. The library's Styles holds its
                ' built-in styles from the start, and it has more of them (Heading1 to Heading9
                ' among others).
                If s Is Nothing AndAlso BuiltIn.Contains(name, StringComparer.OrdinalIgnoreCase) Then
                    s = Put(New Style With {.Name = name})
                End If
                Return s
            End Get
        End Property

        Public Function AddStyle(name As String, baseStyle As String) As Style
            Dim s = Find(name)
            If s Is Nothing Then s = Put(New Style With {.Name = name})
            s.BaseStyle = baseStyle
            Return s
        End Function
    End Class

    Public Class PageSetup
        Inherits DocumentObject

        Public Property TopMargin As Unit
            Get
                Return G("TopMargin", Unit.FromCentimeter(2.5))
            End Get
            Set(value As Unit)
                Vals("TopMargin") = value
            End Set
        End Property

        Public Property BottomMargin As Unit
            Get
                Return G("BottomMargin", Unit.FromCentimeter(2))
            End Get
            Set(value As Unit)
                Vals("BottomMargin") = value
            End Set
        End Property

        Public Property LeftMargin As Unit
            Get
                Return G("LeftMargin", Unit.FromCentimeter(2.5))
            End Get
            Set(value As Unit)
                Vals("LeftMargin") = value
            End Set
        End Property

        Public Property RightMargin As Unit
            Get
                Return G("RightMargin", Unit.FromCentimeter(2.5))
            End Get
            Set(value As Unit)
                Vals("RightMargin") = value
            End Set
        End Property

        Public Property HeaderDistance As Unit
            Get
                Return G("HeaderDistance", Unit.FromCentimeter(1.25))
            End Get
            Set(value As Unit)
                Vals("HeaderDistance") = value
            End Set
        End Property

        Public Property FooterDistance As Unit
            Get
                Return G("FooterDistance", Unit.FromCentimeter(1.25))
            End Get
            Set(value As Unit)
                Vals("FooterDistance") = value
            End Set
        End Property
    End Class

    Public Class Document
        Inherits DocumentObject

        Public ReadOnly Property Sections As Sections
            Get
                Return Part(Of Sections)("Sections")
            End Get
        End Property

        Public ReadOnly Property Styles As Styles
            Get
                Return Part(Of Styles)("Styles")
            End Get
        End Property

        Public ReadOnly Property DefaultPageSetup As PageSetup
            Get
                Return Part(Of PageSetup)("PageSetup")
            End Get
        End Property

        Public Property UseCmykColor As Boolean
            Get
                Return G("UseCmykColor", False)
            End Get
            Set(value As Boolean)
                Vals("UseCmykColor") = value
            End Set
        End Property

        Public Function AddSection() As Section
            Return Sections.Put(New Section)
        End Function

        Public ReadOnly Property LastSection As Section
            Get
                Return CType(Sections.Elems.LastOrDefault(), Section)
            End Get
        End Property
    End Class

    Public Class PageBreak
        Inherits DocumentObject
    End Class

    ''' <summary>What holds paragraphs, tables and images one below the other: section, header/footer, cell, text frame.</summary>
    Public MustInherit Class BlockContainer
        Inherits DocumentObject

        Public ReadOnly Property Elements As DocumentElements
            Get
                Return Part(Of DocumentElements)("Elements")
            End Get
        End Property

        Public Function AddParagraph() As Paragraph
            Return Elements.Put(New Paragraph)
        End Function

        Public Function AddParagraph(text As String) As Paragraph
            Dim p = AddParagraph()
            p.AddText(text)
            Return p
        End Function

        Public Function AddParagraph(text As String, style As String) As Paragraph
            Dim p = AddParagraph(text)
            p.Style = style
            Return p
        End Function

        Public Function AddTable() As Tables.Table
            Return Elements.Put(New Tables.Table)
        End Function

        Public Function AddImage(fileName As String) As Shapes.Image
            Return Elements.Put(New Shapes.Image With {.Name = fileName})
        End Function

        Public Sub Add(table As Tables.Table)
            Elements.Put(table)
        End Sub

        Public Sub Add(paragraph As Paragraph)
            Elements.Put(paragraph)
        End Sub

        Public ReadOnly Property LastTable As Tables.Table
            Get
                Return Elements.Elems.OfType(Of Tables.Table).LastOrDefault()
            End Get
        End Property

        Public ReadOnly Property LastParagraph As Paragraph
            Get
                Return Elements.Elems.OfType(Of Paragraph).LastOrDefault()
            End Get
        End Property
    End Class

    Public Class Section
        Inherits BlockContainer

        Public Sub AddPageBreak()
            Elements.Put(New PageBreak)
        End Sub

        Public ReadOnly Property PageSetup As PageSetup
            Get
                ' This property is read-only here, and unset margins read as the fixed PageSetup
                ' defaults, not from Document.DefaultPageSetup. The library's Section.PageSetup
                ' can also be assigned, for example with a clone of the default setup.
                Return Part(Of PageSetup)("PageSetup")
            End Get
        End Property

        Public ReadOnly Property Headers As HeadersFooters
            Get
                Return Part(Of HeadersFooters)("Headers")
            End Get
        End Property

        Public ReadOnly Property Footers As HeadersFooters
            Get
                Return Part(Of HeadersFooters)("Footers")
            End Get
        End Property
    End Class

    Public Class HeadersFooters
        Inherits DocumentObject

        Public ReadOnly Property Primary As HeaderFooter
            Get
                Return Part(Of HeaderFooter)("Primary")
            End Get
        End Property
    End Class

    Public Class HeaderFooter
        Inherits BlockContainer

        Public ReadOnly Property Format As ParagraphFormat
            Get
                Return Part(Of ParagraphFormat)("Format")
            End Get
        End Property
    End Class

    Public Class Text
        Inherits DocumentObject
        Public Property Content As String
            Get
                Return G("Content", "")
            End Get
            Set(value As String)
                Vals("Content") = If(value, "")
            End Set
        End Property
    End Class

    ''' <summary>What holds text runs: paragraph and formatted text.</summary>
    Public MustInherit Class InlineContainer
        Inherits DocumentObject

        Public Function AddText(text As String) As Text
            Return Put(New Text With {.Content = text})
        End Function

        Public Function AddFormattedText(text As String) As FormattedText
            Dim ft = Put(New FormattedText)
            ft.AddText(text)
            Return ft
        End Function

        Public Function AddFormattedText(text As String, style As String) As FormattedText
            Dim ft = AddFormattedText(text)
            ft.Style = style
            Return ft
        End Function

        Public Function AddFormattedText(text As String, format As TextFormat) As FormattedText
            Dim ft = AddFormattedText(text)
            If (format And TextFormat.Bold) <> 0 Then ft.Font.Bold = True
            If (format And TextFormat.Italic) <> 0 Then ft.Font.Italic = True
            Return ft
        End Function

        Public Function AddFormattedText(text As String, font As Font) As FormattedText
            Dim ft = AddFormattedText(text)
            ft.SetPart("Font", font.Copy())
            Return ft
        End Function

        Public Function AddImage(fileName As String) As Shapes.Image
            Return Put(New Shapes.Image With {.Name = fileName})
        End Function

        Public Function AddPageField() As Fields.PageField
            Return Put(New Fields.PageField)
        End Function

        Public Sub Add(formattedText As FormattedText)
            Put(formattedText)
        End Sub
    End Class

    Public Class FormattedText
        Inherits InlineContainer

        Public ReadOnly Property Font As Font
            Get
                Return Part(Of Font)("Font")
            End Get
        End Property

        Public Property Style As String
            Get
                Return G("Style", "")
            End Get
            Set(value As String)
                Vals("Style") = value
            End Set
        End Property

        Public Function Clone() As FormattedText
            Return CType(Copy(), FormattedText)
        End Function
    End Class

    Public Class Paragraph
        Inherits InlineContainer

        Public ReadOnly Property Format As ParagraphFormat
            Get
                Return Part(Of ParagraphFormat)("Format")
            End Get
        End Property

        Public Property Style As String
            Get
                Return G("Style", "")
            End Get
            Set(value As String)
                Vals("Style") = value
            End Set
        End Property

        Public Function Clone() As Paragraph
            Return CType(Copy(), Paragraph)
        End Function
    End Class
End Namespace

Namespace MigraDoc.DocumentObjectModel.Fields
    ''' <summary>The number of the page it is printed on.</summary>
    Public Class PageField
        Inherits DocumentObject
    End Class
End Namespace
