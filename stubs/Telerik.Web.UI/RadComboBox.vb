' Stand-in for Telerik's commercial Telerik.Web.UI library: RadComboBox as a plain select box, or
' with CheckBoxes as a list of checkboxes, posting back as System.Web's list controls do.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Imitates RadComboBox with plain form fields: a select box, or with CheckBoxes a list of
    ''' checkboxes behind a hidden field. Its items, selection and checks persist in view state and
    ''' reach the server as ordinary posted values.
    ''' </summary>
    Public Enum RadComboBoxFilter
        None
        Contains
    End Enum

    Public Class RadComboBoxItem

        Private ReadOnly _style As New Style()

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String, ByVal value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Property Text As String = ""
        Public Property Value As String = ""
        Public Property ImageUrl As String = ""
        Public Property Checked As Boolean

        Public ReadOnly Property Font As FontInfo
            Get
                Return _style.Font
            End Get
        End Property

        ''' <summary>The stand-in applies no themes.</summary>
        Public Sub ApplyStyleSheetSkin(ByVal page As Page)
        End Sub

    End Class

    Public Class RadComboBoxItemCollection
        Inherits Collection(Of RadComboBoxItem)

        Private ReadOnly _owner As RadComboBox

        Friend Sub New(ByVal owner As RadComboBox)
            _owner = owner
        End Sub

        Public Function FindItemByValue(ByVal value As String) As RadComboBoxItem
            Return Me.FirstOrDefault(Function(item) item.Value = value)
        End Function

        ' Items changed after view state tracking began are kept in view state.
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RadComboBoxItem)
            MyBase.InsertItem(index, item)
            _owner.ItemsChanged = _owner.ItemsChanged OrElse _owner.Tracking
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.ItemsChanged = _owner.ItemsChanged OrElse _owner.Tracking
        End Sub

    End Class

    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal value As String)
            Me.Value = value
        End Sub

        Public ReadOnly Property Value As String

    End Class

    Public Delegate Sub RadComboBoxSelectedIndexChangedEventHandler(ByVal sender As Object, ByVal e As RadComboBoxSelectedIndexChangedEventArgs)

    Public Class RadComboBox
        Inherits WebControl
        Implements IPostBackDataHandler

        ' Calls the page's OnClientSelectedIndexChanging function with (sender, args) and says
        ' whether the postback may go on; a cancel puts the old choice back.
        Private Const ChangingScript As String =
            "function RadComboBoxChanging(s,f){var o=s.options[s.selectedIndex],c=false;" &
            "window[f](s,{get_item:function(){return{get_value:function(){return o.value},get_text:function(){return o.text}}}," &
            "set_cancel:function(v){c=v}});if(c)s.selectedIndex=s.getAttribute('data-selected');return !c}"

        Friend ItemsChanged As Boolean

        Public Sub New()
            Items = New RadComboBoxItemCollection(Me)
        End Sub

        Public Event SelectedIndexChanged As RadComboBoxSelectedIndexChangedEventHandler

        Public ReadOnly Property Items As RadComboBoxItemCollection
        Public Property Skin As String = ""
        ''' <summary>
        ''' MaxHeight, DropDownWidth, NoWrap, Filter, AllowCustomText and MarkFirstMatch are only
        ''' stored and Render never reads them, so unlike Telerik's control the list cannot be typed
        ''' into, filtered or limited in height.
        ''' </summary>
        Public Property MaxHeight As Unit
        Public Property DropDownWidth As Unit
        Public Property NoWrap As Boolean
        Public Property Filter As RadComboBoxFilter
        Public Property AllowCustomText As Boolean
        Public Property MarkFirstMatch As Boolean
        Public Property EmptyMessage As String = ""
        Public Property CheckBoxes As Boolean
        Public Property AutoPostBack As Boolean
        ''' <summary>
        ''' CausesValidation is kept but unused: the AutoPostBack script comes from
        ''' GetPostBackEventReference, which runs no validation, so validators do not run before the
        ''' postback as they do with Telerik's control.
        ''' </summary>
        Public Property CausesValidation As Boolean = True
        Public Property OnClientSelectedIndexChanging As String = ""
        Public Property SelectedIndex As Integer = -1

        Friend ReadOnly Property Tracking As Boolean
            Get
                Return IsTrackingViewState
            End Get
        End Property

        Public ReadOnly Property SelectedItem As RadComboBoxItem
            Get
                Return If(SelectedIndex >= 0 AndAlso SelectedIndex < Items.Count, Items(SelectedIndex), Nothing)
            End Get
        End Property

        Public ReadOnly Property SelectedValue As String
            Get
                Return If(SelectedItem Is Nothing, "", SelectedItem.Value)
            End Get
        End Property

        Public ReadOnly Property CheckedItems As IList(Of RadComboBoxItem)
            Get
                Return Items.Where(Function(item) item.Checked).ToList()
            End Get
        End Property

        Public Sub ClearSelection()
            SelectedIndex = -1
        End Sub

        ' A box with no selection shows, and posts, its first item.
        Private ReadOnly Property ShownIndex As Integer
            Get
                Return If(SelectedIndex < 0 AndAlso Items.Count > 0, 0, SelectedIndex)
            End Get
        End Property

        Protected Overrides Function SaveViewState() As Object
            Dim saved As String() = Nothing
            If ItemsChanged Then
                saved = Items.SelectMany(Function(item) {item.Text, item.Value, item.ImageUrl}).ToArray()
            End If
            Return New Object() {MyBase.SaveViewState(), saved, SelectedIndex, Items.Select(Function(item) item.Checked).ToArray()}
        End Function

        Protected Overrides Sub LoadViewState(ByVal savedState As Object)
            Dim state As Object() = DirectCast(savedState, Object())
            MyBase.LoadViewState(state(0))
            Dim saved As String() = DirectCast(state(1), String())
            If saved IsNot Nothing Then
                Items.Clear()
                For index As Integer = 0 To saved.Length - 1 Step 3
                    Items.Add(New RadComboBoxItem(saved(index), saved(index + 1)) With {.ImageUrl = saved(index + 2)})
                Next
                ItemsChanged = True
            End If
            SelectedIndex = CInt(state(2))
            Dim checks As Boolean() = DirectCast(state(3), Boolean())
            For index As Integer = 0 To Math.Min(checks.Length, Items.Count) - 1
                Items(index).Checked = checks(index)
            Next
        End Sub

        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim values As String() = If(postCollection.GetValues(postDataKey), New String() {})
            If CheckBoxes Then
                For Each item As RadComboBoxItem In Items
                    item.Checked = values.Contains(item.Value)
                Next
                Return False
            End If
            Dim posted As RadComboBoxItem = Items.FindItemByValue(values.FirstOrDefault())
            Dim index As Integer = If(posted Is Nothing, -1, Items.IndexOf(posted))
            If index = ShownIndex Then Return False
            SelectedIndex = index
            Return True
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs(SelectedValue))
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If OnClientSelectedIndexChanging <> "" Then
                Page.ClientScript.RegisterClientScriptBlock(GetType(RadComboBox), "Changing", ChangingScript, True)
            End If
        End Sub

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            Dim postBack As String = If(AutoPostBack, Page.ClientScript.GetPostBackEventReference(Me, ""), "")
            AddAttributesToRender(writer)
            If CheckBoxes Then
                writer.RenderBeginTag(HtmlTextWriterTag.Div)
                ' Always posted, so that unchecking every box still reaches LoadPostData.
                writer.Write("<input type=""hidden"" name=""{0}"" value="""" />", UniqueID)
                For Each item As RadComboBoxItem In Items
                    writer.Write("<label><input type=""checkbox"" name=""{0}"" value=""{1}""{2}{3} />{4}</label> ", UniqueID,
                                 HttpUtility.HtmlAttributeEncode(item.Value), If(item.Checked, " checked=""checked""", ""),
                                 If(AutoPostBack, " onclick=""" & postBack & """", ""), HttpUtility.HtmlEncode(item.Text))
                Next
                If Not Items.Any(Function(item) item.Checked) Then
                    writer.Write("<span class=""rcbEmptyMessage"">{0}</span>", HttpUtility.HtmlEncode(EmptyMessage))
                End If
            Else
                writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
                writer.AddAttribute("data-selected", ShownIndex.ToString())
                If AutoPostBack Then
                    writer.AddAttribute("onchange", If(OnClientSelectedIndexChanging = "", "", "if(!RadComboBoxChanging(this,'" & OnClientSelectedIndexChanging & "'))return;") & postBack)
                End If
                writer.RenderBeginTag(HtmlTextWriterTag.Select)
                For index As Integer = 0 To Items.Count - 1
                    Dim item As RadComboBoxItem = Items(index)
                    writer.Write("<option value=""{0}""{1}{2}>{3}</option>", HttpUtility.HtmlAttributeEncode(item.Value), If(index = SelectedIndex, " selected=""selected""", ""),
                                 If(item.Font.Italic, " style=""font-style: italic;""", ""), HttpUtility.HtmlEncode(item.Text))
                Next
            End If
            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
