' Stand-in for the missing TELTANOR framework: shared base of the fixed-width record types (TELTANORSystem.Databases.*).
Imports System.Globalization
Imports System.Reflection

Namespace TELTANORSystem.Databases
    ' Layout text: items "Field:width" in record order, separated by spaces. "Field:widthxN" is an array of N slots,
    ' a trailing "z" right-aligns text with zeros, ":width" alone is filler. String fields are left-aligned and
    ' read back without trailing spaces; numbers are right-aligned with zeros; dates are yyyyMMdd (blank = no date).
    <AttributeUsage(AttributeTargets.Class)>
    Public Class LayoutAttribute
        Inherits Attribute
        Public ReadOnly Text As String
        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    ' What the masterfile readers (QSSXDSProxy) need of a record whose type they know only at run time.
    Friend Interface ITextRecord
        Function Read(data As String) As TELTANORNetBase.IMasterfileRetriever
    End Interface

    <Serializable> Public MustInherit Class FixedRecord(Of T As {FixedRecord(Of T), New})
        Implements TELTANORNetBase.IMasterfileRetriever, ITextRecord

        Private Class Slot
            Public Prop As PropertyInfo, Width As Integer, Count As Integer = 1, Zero As Boolean
        End Class
        Private Shared _slots As List(Of Slot)

        Private Shared Function Slots() As List(Of Slot)
            If _slots Is Nothing Then
                Dim list As New List(Of Slot)
                Dim layout = GetType(T).GetCustomAttribute(Of LayoutAttribute)()
                For Each entry In If(layout Is Nothing, "", layout.Text).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim parts = entry.Split(":"c), spec = parts(1).ToLowerInvariant()
                    Dim s As New Slot With {.Zero = spec.EndsWith("z")}
                    Dim nums = spec.TrimEnd("z"c).Split("x"c)
                    s.Width = CInt(nums(0))
                    If nums.Length > 1 Then s.Count = CInt(nums(1))
                    If parts(0) <> "" Then s.Prop = GetType(T).GetProperty(parts(0))
                    list.Add(s)
                Next
                _slots = list
            End If
            Return _slots
        End Function

        Protected Sub New()
            For Each s In Slots()
                If s.Prop IsNot Nothing AndAlso s.Prop.PropertyType.IsArray Then
                    s.Prop.SetValue(Me, Array.CreateInstance(s.Prop.PropertyType.GetElementType(), s.Count))
                End If
            Next
        End Sub

        ' Fills the fields from a record string; Nothing leaves a blank record (fields Nothing, arrays of Nothing).
        Friend Sub Parse(data As String)
            If data Is Nothing Then Return
            Dim pos As Integer = 0
            For Each s In Slots()
                For i As Integer = 0 To s.Count - 1
                    Dim piece As String = If(pos < data.Length, data.Substring(pos, Math.Min(s.Width, data.Length - pos)), "")
                    pos += s.Width
                    If s.Prop Is Nothing Then Continue For
                    If s.Prop.PropertyType.IsArray Then
                        Dim arr = CType(s.Prop.GetValue(Me), Array)
                        If arr IsNot Nothing AndAlso i < arr.Length Then arr.SetValue(FromText(piece, arr.GetType().GetElementType()), i)
                    Else
                        s.Prop.SetValue(Me, FromText(piece, s.Prop.PropertyType))
                    End If
                Next
            Next
        End Sub

        Private Shared Function FromText(piece As String, type As Type) As Object
            Dim text = piece.Trim()
            If type Is GetType(String) Then Return piece.TrimEnd()
            If type Is GetType(Date) Then
                Dim d As Date
                Date.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d)
                Return d
            End If
            Dim n As Decimal
            Decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, n)
            Return Convert.ChangeType(n, type, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ToText(value As Object, width As Integer, zero As Boolean) As String
            Dim text As String
            If value Is Nothing Then
                Return Space(width)
            ElseIf TypeOf value Is Date Then
                text = If(CDate(value) = Date.MinValue, "", CDate(value).ToString("yyyyMMdd", CultureInfo.InvariantCulture))
            ElseIf TypeOf value Is String Then
                text = CStr(value)
                If zero And text.Trim() <> "" Then text = text.Trim().PadLeft(width, "0"c)
            Else
                text = Convert.ToDecimal(value).ToString("0", CultureInfo.InvariantCulture).PadLeft(width, "0"c)
                Return text.Substring(text.Length - width)
            End If
            Return text.PadRight(width).Substring(0, width)
        End Function

        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder()
            For Each s In Slots()
                For i As Integer = 0 To s.Count - 1
                    Dim value As Object = If(s.Prop Is Nothing, Nothing, s.Prop.GetValue(Me))
                    If TypeOf value Is Array Then
                        Dim arr = CType(value, Array)
                        value = If(i < arr.Length, arr.GetValue(i), Nothing)
                    End If
                    sb.Append(ToText(value, s.Width, s.Zero))
                Next
            Next
            Return sb.ToString()
        End Function

        Public Function AsString(Optional serverDataType As String = "QDBI") As String
            Return ToString()
        End Function

        Public Shared Function GetSize(Optional serverDataType As String = "QDBI") As Integer
            Return Slots().Sum(Function(s) s.Width * s.Count)
        End Function

        ' A new record read from the string (callers use it on the type, on a blank record or on Nothing).
        Public Shared Function FromString(data As String, Optional serverDataType As String = "QDBI") As T
            Dim record As New T()
            record.Parse(If(data, ""))
            Return record
        End Function

        ' A new record of this type read from the string.
        Private Function Read(data As String) As TELTANORNetBase.IMasterfileRetriever Implements ITextRecord.Read
            Return FromString(data)
        End Function

        Public Function Item(name As String) As Object Implements TELTANORNetBase.IMasterfileRetriever.Item
            Dim p = GetType(T).GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            Return If(p Is Nothing OrElse p.GetIndexParameters().Length > 0, Me, p.GetValue(Me))
        End Function
    End Class
End Namespace
