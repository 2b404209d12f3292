' Stand-in for Word's object model (Microsoft.Office.Interop.Word), which can't run here, with the
' members that the add-in and the host program call. A document is kept as Word keeps it: a string in
' which every paragraph, the last one too, ends with a paragraph mark, ChrW(13), and in which the
' character ChrW(1) stands for an inline picture; formatting is kept per character, and every live
' Range moves as Word's do when the text before or inside it changes length.
Imports System.Collections.Generic

Namespace Microsoft.Office.Interop.Word

    Public Enum WdUnits
        wdCharacter = 1
    End Enum

    Public Enum WdConstants
        ''' <summary>What Word answers for a setting that differs across the range.</summary>
        wdUndefined = 9999999
    End Enum

    Public Class Application
        Public ReadOnly Documents As New Documents()

        Public ReadOnly Property ActiveDocument As Document
            Get
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.ActiveWindow
            End Get
        End Property
    End Class

    Public Class Documents
        Private ReadOnly mOpen As New List(Of Document)

        Public ReadOnly Property Count As Integer
            Get
                Return mOpen.Count
            End Get
        End Property

        Friend ReadOnly Property Active As Document
            Get
                Return mOpen(mOpen.Count - 1)
            End Get
        End Property

        ''' <summary>Opens a new empty document, a single paragraph mark, as the active one.</summary>
        Public Function Add() As Document
            Dim doc As New Document()
            mOpen.Add(doc)
            Return doc
        End Function
    End Class

    ''' <summary>The formatting that Word keeps for each character.</summary>
    Friend Class CharFormat
        Public Hidden As Boolean
        Public Italic As Boolean
        Public Name As String
        Public NameFarEast As String
        Public LanguageID As Integer
        Public LanguageIDFarEast As Integer

        Public Function Copy() As CharFormat
            Return DirectCast(MemberwiseClone(), CharFormat)
        End Function
    End Class

    Public Class Document
        Friend ReadOnly Chars As New System.Text.StringBuilder(vbCr)
        Friend ReadOnly Formats As New List(Of CharFormat) From {New CharFormat()}
        Private ReadOnly mRanges As New List(Of WeakReference)
        Public ReadOnly ActiveWindow As Window

        Friend Sub New()
            ActiveWindow = New Window(Me)
        End Sub

        ''' <summary>The whole main text.</summary>
        Public ReadOnly Property Content As Range
            Get
                Return NewRange(0, Chars.Length)
            End Get
        End Property

        Friend Function NewRange(ByVal first As Integer, ByVal last As Integer) As Range
            Dim r As New Range(Me, first, last)
            mRanges.Add(New WeakReference(r))
            Return r
        End Function

        ''' <summary>
        ''' Replaces the characters from first to last by text, which takes the formatting of the first
        ''' character replaced, or in an empty range that of the character before it. Every other live
        ''' range moves: a position before the change stays, one after it shifts by the change in
        ''' length, and one inside it goes to the start of the new text, or to its end for a range's end.
        ''' </summary>
        Friend Sub Replace(ByVal edited As Range, ByVal text As String)
            Dim first As Integer = edited.Start, last As Integer = edited.End
            Dim format As CharFormat = Formats(If(last > first, first, Math.Max(first - 1, 0)))
            Chars.Remove(first, last - first).Insert(first, text)
            Formats.RemoveRange(first, last - first)
            For i As Integer = 1 To text.Length
                Formats.Insert(first, format.Copy())
            Next
            Dim newLast As Integer = first + text.Length
            mRanges.RemoveAll(Function(w) Not w.IsAlive)
            For Each w As WeakReference In mRanges
                Dim r As Range = DirectCast(w.Target, Range)
                If r IsNot Nothing AndAlso r IsNot edited Then
                    r.Move(Moved(r.Start, first, last, newLast, first), Moved(r.End, first, last, newLast, newLast))
                End If
            Next
            edited.Move(first, newLast)
        End Sub

        Private Shared Function Moved(ByVal p As Integer, ByVal first As Integer, ByVal last As Integer, ByVal newLast As Integer, ByVal inside As Integer) As Integer
            If p <= first Then Return p
            If p >= last Then Return p + newLast - last
            Return inside
        End Function
    End Class

    Public Class Window
        Public ReadOnly Selection As Selection

        Friend Sub New(ByVal doc As Document)
            Selection = New Selection(doc.NewRange(0, 0))
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly mRange As Range

        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        ''' <summary>A new Range over the selected text.</summary>
        Public ReadOnly Property Range As Range
            Get
                Return mRange.Duplicate()
            End Get
        End Property

        Public Sub SetRange(ByVal Start As Integer, ByVal [End] As Integer)
            mRange.SetRange(Start, [End])
        End Sub
    End Class

    Public Class TextRetrievalMode
        Public IncludeHiddenText As Boolean
    End Class

    ''' <summary>Paragraphs or InlineShapes: the items that a range overlaps, each reached through its Range.</summary>
    Public Class Spans
        Private ReadOnly mItems As New List(Of Span)

        Friend Sub Add(ByVal r As Range)
            mItems.Add(New Span(r))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Function Item(ByVal Index As Integer) As Span
            Return mItems(Index - 1)
        End Function
    End Class

    Public Class Span
        Public ReadOnly Range As Range

        Friend Sub New(ByVal r As Range)
            Range = r
        End Sub
    End Class

    Public Class Range
        Private ReadOnly mDoc As Document
        Private mStart As Integer
        Private mEnd As Integer
        Public ReadOnly TextRetrievalMode As New TextRetrievalMode()

        Friend Sub New(ByVal doc As Document, ByVal first As Integer, ByVal last As Integer)
            mDoc = doc
            Move(first, last)
        End Sub

        Public ReadOnly Property Start As Integer
            Get
                Return mStart
            End Get
        End Property

        Public ReadOnly Property [End] As Integer
            Get
                Return mEnd
            End Get
        End Property

        Friend Sub Move(ByVal first As Integer, ByVal last As Integer)
            mStart = Math.Min(Math.Max(first, 0), mDoc.Chars.Length)
            mEnd = Math.Min(Math.Max(last, mStart), mDoc.Chars.Length)
        End Sub

        Friend Function Duplicate() As Range
            Return mDoc.NewRange(mStart, mEnd)
        End Function

        Public Sub SetRange(ByVal Start As Integer, ByVal [End] As Integer)
            Move(Start, [End])
        End Sub

        ''' <summary>Moves the start by Count characters; past the end it takes the end along.</summary>
        Public Sub MoveStart(ByVal Unit As WdUnits, ByVal Count As Integer)
            Move(mStart + Count, Math.Max(mEnd, mStart + Count))
        End Sub

        ''' <summary>Moves the end by Count characters; before the start it takes the start along.</summary>
        Public Sub MoveEnd(ByVal Unit As WdUnits, ByVal Count As Integer)
            Move(Math.Min(mStart, mEnd + Count), mEnd + Count)
        End Sub

        ''' <summary>The range's characters, hidden ones only when TextRetrievalMode.IncludeHiddenText is set.</summary>
        Public Property Text As String
            Get
                Dim s As New System.Text.StringBuilder()
                For i As Integer = mStart To mEnd - 1
                    If TextRetrievalMode.IncludeHiddenText OrElse Not mDoc.Formats(i).Hidden Then s.Append(mDoc.Chars(i))
                Next
                Return s.ToString()
            End Get
            Set(ByVal value As String)
                mDoc.Replace(Me, value)
            End Set
        End Property

        Public Sub Delete()
            mDoc.Replace(Me, "")
        End Sub

        ''' <summary>Puts the range's text on the clipboard, each paragraph mark as a line end.</summary>
        Public Sub Copy()
            System.Windows.Forms.Clipboard.SetText(Text.Replace(vbCr, vbCrLf))
        End Sub

        ''' <summary>Makes this range the selection.</summary>
        Public Sub [Select]()
            mDoc.ActiveWindow.Selection.SetRange(mStart, mEnd)
        End Sub

        Public ReadOnly Property Characters(ByVal Index As Integer) As Range
            Get
                Return mDoc.NewRange(mStart + Index - 1, mStart + Index)
            End Get
        End Property

        ''' <summary>The paragraphs that the range overlaps, or that holds it when it is collapsed.</summary>
        Public ReadOnly Property Paragraphs As Spans
            Get
                Dim found As New Spans()
                Dim text As String = mDoc.Chars.ToString()
                Dim first As Integer = 0
                Do While first < text.Length
                    Dim last As Integer = text.IndexOf(vbCr, first) + 1
                    If last = 0 Then last = text.Length
                    If first < Math.Max(mEnd, mStart + 1) AndAlso last > mStart Then found.Add(mDoc.NewRange(first, last))
                    first = last
                Loop
                Return found
            End Get
        End Property

        ''' <summary>The inline pictures inside the range.</summary>
        Public ReadOnly Property InlineShapes As Spans
            Get
                Dim found As New Spans()
                For i As Integer = mStart To mEnd - 1
                    If mDoc.Chars(i) = ChrW(1) Then found.Add(mDoc.NewRange(i, i + 1))
                Next
                Return found
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public Property LanguageID As Integer
            Get
                Return CInt(If(Common(Function(f) f.LanguageID), WdConstants.wdUndefined))
            End Get
            Set(ByVal value As Integer)
                Apply(Sub(f) f.LanguageID = value)
            End Set
        End Property

        Public Property LanguageIDFarEast As Integer
            Get
                Return CInt(If(Common(Function(f) f.LanguageIDFarEast), WdConstants.wdUndefined))
            End Get
            Set(ByVal value As Integer)
                Apply(Sub(f) f.LanguageIDFarEast = value)
            End Set
        End Property

        ''' <summary>The value that all the range's characters share (an empty range: the one at it), or Nothing.</summary>
        Friend Function Common(ByVal pick As Func(Of CharFormat, Object)) As Object
            Dim value As Object = Nothing
            For i As Integer = mStart To Math.Min(Math.Max(mEnd, mStart + 1), mDoc.Formats.Count) - 1
                Dim v As Object = pick(mDoc.Formats(i))
                If i > mStart AndAlso Not Equals(v, value) Then Return Nothing
                value = v
            Next
            Return value
        End Function

        Friend Sub Apply(ByVal change As Action(Of CharFormat))
            For i As Integer = mStart To mEnd - 1
                change(mDoc.Formats(i))
            Next
        End Sub
    End Class

    Public Class Font
        Private ReadOnly mRange As Range

        Friend Sub New(ByVal r As Range)
            mRange = r
        End Sub

        ''' <summary>-1 when all the range is hidden, 0 when none of it, wdUndefined when mixed.</summary>
        Public Property Hidden As Integer
            Get
                Return Flag(mRange.Common(Function(f) f.Hidden))
            End Get
            Set(ByVal value As Integer)
                mRange.Apply(Sub(f) f.Hidden = value <> 0)
            End Set
        End Property

        Public Property Italic As Integer
            Get
                Return Flag(mRange.Common(Function(f) f.Italic))
            End Get
            Set(ByVal value As Integer)
                mRange.Apply(Sub(f) f.Italic = value <> 0)
            End Set
        End Property

        Public Property Name As String
            Get
                Return CStr(If(mRange.Common(Function(f) f.Name), ""))
            End Get
            Set(ByVal value As String)
                mRange.Apply(Sub(f) f.Name = value)
            End Set
        End Property

        Public Property NameFarEast As String
            Get
                Return CStr(If(mRange.Common(Function(f) f.NameFarEast), ""))
            End Get
            Set(ByVal value As String)
                mRange.Apply(Sub(f) f.NameFarEast = value)
            End Set
        End Property

        Private Shared Function Flag(ByVal value As Object) As Integer
            If value Is Nothing Then Return WdConstants.wdUndefined
            Return If(CBool(value), -1, 0)
        End Function
    End Class
End Namespace
