Imports System.Data.SqlClient

''' <summary>
''' ListView that fills itself from a SqlDataReader, shades alternate rows and sorts on the clicked
''' column header.
''' </summary>
Public Class EnhancedListView
    Inherits ListView

#Region " Private Variables "
    ''' <summary>
    ''' -1 means no column has been clicked yet, so the first click on any column sorts ascending.
    ''' </summary>
    Private sortColumn As Integer = -1
    Private lvwColumnSorter As New ListViewItemComparer()
#End Region

#Region " Public Variables "
    Dim colAlternate As Color = Color.Gray
#End Region

#Region " Public Properties "
    Public Property AlternateColor() As Color
        Get
            Return colAlternate
        End Get
        Set(ByVal value As Color)
            colAlternate = value
        End Set
    End Property
#End Region

#Region " Public Sub-Routines "
    Public Sub New()
        MyBase.New()
        AddHandler ColumnClick, AddressOf _ColumnClick
    End Sub

    ''' <summary>
    ''' Each row becomes one item whose text is field 0, and every later field is added as a
    ''' subitem. Headers are added only after all rows are read. On any error the message is shown
    ''' and False is returned.
    ''' </summary>
    Public Function Fill(ByVal dr As SqlDataReader) As Boolean
        Try
            Dim i As Integer
            Dim i2 As Integer = 0
            Do While dr.Read
                For i = 0 To dr.FieldCount - 1
                    ' Lets pending window events run after every field, so the form keeps
                    ' responding during a long read.
                    Application.DoEvents()
                    ' The first matching case wins, so field 0 always becomes the item text, even
                    ' when it is binary or null.
                    Select Case True
                        Case i = 0
                            Try
                                Me.Items.Add(dr(i).ToString)
                            Catch ex As Exception
                            End Try
                        ' Binary fields have no readable text, so they are shown as NA.
                        Case dr(i).GetType.ToString = "System.Byte[]"
                            Me.Items(i2).SubItems.Add("NA") : Exit Select
                        Case dr.IsDBNull(i)
                            Me.Items(i2).SubItems.Add("NA") : Exit Select
                        Case Else
                            Me.Items(i2).SubItems.Add(dr(i))
                            Exit Select
                    End Select
                Next
                ' Points at the item just added, so the next row's subitems attach to the new
                ' item.
                i2 = i2 + 1
            Loop
            For i = 0 To dr.FieldCount - 1
                Me.Columns.Add(dr.GetName(i), 60, HorizontalAlignment.Left)
            Next
            For Each col As ColumnHeader In Me.Columns
                ' A width of -2 sizes each column to fit the wider of its header and its contents.
                col.Width = -2
            Next
            Me.AlternateRowColors()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Filling ListView...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function AlternateRowColors() As Boolean
        Try
            Dim i As Integer
            ' Each pass shades one row and resets the next. With 5 rows, i = 4 shades row 4 and
            ' then Items(5) throws. That ArgumentOutOfRangeException is swallowed below, which
            ' ends the loop.
            For i = 0 To Me.Items.Count Step 2
                Me.Items(i).BackColor = Me.AlternateColor
                Me.Items(i + 1).BackColor = SystemColors.Window
            Next
        Catch ex As ArgumentOutOfRangeException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error while alternating row colors...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Clicking a new column sorts it ascending. Clicking the same column again flips the order.
    ''' </summary>
    Private Sub _ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' Determine whether the column is the same as the last column clicked. 
        If (e.Column <> sortColumn) Then
            ' Set the sort column to the new column. 
            sortColumn = e.Column
            ' Set the sort order to ascending by default. 
            Me.Sorting = SortOrder.Ascending
        Else
            ' Determine what the last sort order was and change it. 
            If (Me.Sorting = SortOrder.Ascending) Then
                Me.Sorting = SortOrder.Descending
            Else
                Me.Sorting = SortOrder.Ascending
            End If
        End If

        ' Call the sort method to manually sort. 
        Sort()
        ' Set the ListViewItemSorter property to a new ListViewItemComparer 
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object. 
        Me.ListViewItemSorter = New ListViewItemComparer(e.Column, Me.Sorting)
    End Sub
#End Region

#Region " Private subclasses "
    ''' <summary>
    ''' Compares two items by the subitem text in column col, as dates when both texts parse and as
    ''' text otherwise.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private col As Integer
        Private order As SortOrder

        Public Sub New()
            col = 0
            order = SortOrder.Ascending
        End Sub
        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
            col = column
            Me.order = order
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare
            Dim returnVal As Integer
            Try

                ' Parse the two objects passed as a parameter as a DateTime. 
                Dim firstDate As System.DateTime = DateTime.Parse(CType(x, ListViewItem).SubItems(col).Text)
                ' If either text fails to parse, the Catch compares both as strings, so a date and
                ' a non-date are compared as plain text.
                Dim secondDate As System.DateTime = DateTime.Parse(CType(y, ListViewItem).SubItems(col).Text)
                ' Compare the two dates.
                returnVal = System.DateTime.Compare(firstDate, secondDate)
            Catch
                ' If neither Date pararameter could be parsed as a DateTime, 
                ' perform a simple string comparison. 
                returnVal = [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            End Try

            ' Determine whether the sort order is descending. 
            If (order = SortOrder.Descending) Then
                ' Invert the value returned by Compare.
                returnVal *= -1
            End If
            Return returnVal
        End Function
    End Class
#End Region

End Class
