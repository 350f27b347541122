Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class for ~/IP/BedShift.aspx, deriving from Global.IP_BedShift, whose fields
    ''' (radsharerent, rptBedList, btSave and the rest) the builders below fill in.
    ''' IRequiresSessionState makes Session available for the whole request, which the render method
    ''' needs because it writes OutletCode and HoCode from the session into the output.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class ip_bedshift_aspx
        Inherits Global.IP_BedShift
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set once the shared setup in the constructor has run, so later instances skip reading
        ''' the resource and wrapping the dependencies again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's literal markup block. Every CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString call reads a slice of it by offset and length, and that works
        ''' only after FrameworkInitialize has set the resource pointer.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped dependencies on the markup and code-behind files, built once and then added to
        ''' each request in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/IP/BedShift.aspx"
            ' Only the first instance constructed does the shared setup; every later instance
            ' reuses the cached resource and dependency objects.
            If Not ip_bedshift_aspx.__initialized Then
                ip_bedshift_aspx.__stringResource = Me.ReadStringResource()
                ' New String(1) sets the upper bound to 1, so the array has two slots, filled with
                ' the markup path and the code-behind path.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/IP/BedShift.aspx"
                dependencies(1) = "~/IP/BedShift.aspx.vb"
                ip_bedshift_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ip_bedshift_aspx.__initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30,000,000 allows about 347 days (30,000,000 /
            ' 86,400 ≈ 347.2). It is set in the constructor, so it applies to every request this
            ' page serves.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means methods such as Page_Load are not wired to page events by their
        ''' names; any page event handler has to be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the share-rent radio button and stores it in radsharerent. It becomes the page's
        ''' first child, and the render method draws it as Controls(0), immediately before the
        ''' "Share Rent" caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlradsharerent() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            radsharerent = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "radsharerent"
            ' "S" is the value posted for the chkSR group when this button is selected, and it
            ' starts selected, so share rent is the default.
            ctrl.Value = "S"
            ctrl.Checked = True
            ' For HtmlInputRadioButton, Name is the group name. Both buttons use "chkSR", so the
            ' browser lets only one be chosen, and the posted chkSR field carries either "S" or
            ' "Z".
            ctrl.Name = "chkSR"
            Return ctrl
        End Function

        ''' <summary>
        ''' Zero-rent counterpart in the same chkSR group. With no Checked setting it starts
        ''' unselected, and the render method draws it as Controls(1).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlradzerorent() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            radzerorent = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.ID = "radzerorent"
            ctrl.Value = "Z"
            ctrl.Name = "chkSR"
            Return ctrl
        End Function

        ''' <summary>
        ''' The ScriptManager is required by the UpdateProgress and UpdatePanel placed after it in
        ''' the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Body of the progress template. The UpdateProgress control shows this "Processing..
        ''' Please Wait..." block while an asynchronous postback is running.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divNormalMessage"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            divLoadMessage = ctrl
            ' The progress template is built from the delegate above whenever the UpdateProgress
            ' instantiates it, not at this point.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        ''' <summary>
        ''' This and the following HtmlInputHidden builders differ only in the field they fill and
        ''' their ID. None sets a Value, so any content comes from page code or from client script
        ''' before a postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSR() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidSR = ctrl
            ' TemplateControl ties the control to this page as its owning template.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSR"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidsharetobedstatus() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidsharetobedstatus = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidsharetobedstatus"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPatientID() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfPatientID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfPatientID"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidsharefrombedstatus() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidsharefrombedstatus = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidsharefrombedstatus"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidIPCFULLRENTFIRSTOCCUPPT() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidIPCFULLRENTFIRSTOCCUPPT = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidIPCFULLRENTFIRSTOCCUPPT"
            Return ctrl
        End Function

        ''' <summary>
        ''' Patient ID text box, the one editable field in the patient block. MaxLength 10 only
        ''' limits what the browser lets the user type; nothing on the server checks the length.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Patient_ID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Div_Patient_ID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "Div_Patient_ID"
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
            ' For example, an 11-character ID cannot be typed in, but a value posted by other
            ' means is not cut to 10 characters here.
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:49.5%; border:1px solid rgb(195, 193, 193);")
            Return ctrl
        End Function

        ''' <summary>
        ''' Display-only patient detail div. Its single child is whitespace, so setting InnerText or
        ''' InnerHtml from page code replaces it with the IP number; the same pattern is used for
        ''' doctor, patient name and admission date.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_IP_Number() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_IP_Number = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_IP_Number"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Doctor_Name() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_Doctor_Name = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_Doctor_Name"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Patient_Name() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_Patient_Name = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_Patient_Name"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Admission_Date() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_Admission_Date = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_Admission_Date"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of the bed list, taken from resource slice offset 0, length 1313. The
        ''' slices are contiguous: the next one in the content template starts at 1313 = 0 + 1313,
        ''' so changing one length shifts every later offset.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1313, True))
        End Sub

        ''' <summary>
        ''' Serial-number label for one repeater row. It is not stored in a page field because each
        ''' RepeaterItem gets its own copy, so page code reaches it through FindControl("lblSlNo")
        ''' on a given item.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ' The skin is applied before ID and the other properties are set, so anything assigned
            ' afterwards overrides the skin's values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSlNo"
            ' DataBinding fires when the repeater binds this item, and that is the only time
            ' Container.DataItem is populated for the handler to read.
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control6
            Return ctrl
        End Function

        Public Sub __DataBinding__control6(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            ' BindingContainer is the RepeaterItem holding this label. DataItem is indexed by
            ' column name through late binding, so the bound rows must expose a default indexer by
            ' name.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The column name is SL_N0, with a zero. A data source that has no column of that
            ' exact name makes the lookup fail at bind time.
            target.Text = Convert.ToString(Container.DataItem("SL_N0"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRoom"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control7
            Return ctrl
        End Function

        Public Sub __DataBinding__control7(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' IIf evaluates both of its arms, so ToString runs on RMC_DESC even when it is DBNull.
            ' DBNull.ToString returns an empty string, so a null room description still shows as
            ' blank instead of throwing.
            target.Text = Convert.ToString(IIf(IsDBNull(Container.DataItem("RMC_DESC")), "", Container.DataItem("RMC_DESC").ToString()), CultureInfo.CurrentCulture)
            ' Copies the same room description into a data-currbed attribute, so client script can
            ' read it without parsing the label text.
            CType(target, IAttributeAccessor).SetAttribute("data-currbed", Convert.ToString(IIf(IsDBNull(Container.DataItem("RMC_DESC")), "", Container.DataItem("RMC_DESC").ToString()), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblBedNo"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control8
            Return ctrl
        End Function

        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("BED_NO"), CultureInfo.CurrentCulture)
            ' On this label data-currbed holds BD_CODE, while on lblRoom the same attribute name
            ' holds RMC_DESC. Script reading data-currbed has to pick the right label.
            CType(target, IAttributeAccessor).SetAttribute("data-currbed", Convert.ToString(Container.DataItem("BD_CODE"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAllocatedFor"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control9
            Return ctrl
        End Function

        Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Only the code "B" shows "By Stander"; any other value, for example "P", shows
            ' "Patient". The raw code is kept in data-occupby for client script.
            target.Text = Convert.ToString(IIf(Container.DataItem("RMC_OCCUPBY") = "B", "By Stander", "Patient"), CultureInfo.CurrentCulture)
            CType(target, IAttributeAccessor).SetAttribute("data-occupby", Convert.ToString(Container.DataItem("RMC_OCCUPBY"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAllocatedDate"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control10
            Return ctrl
        End Function

        Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The hh and tt parts give a 12-hour clock with an AM/PM designator, so 14:05:09 shows
            ' as 02:05:09 PM. The "/" is the current culture's date separator, so other cultures
            ' may show a different character.
            target.Text = Convert.ToString(Format(Container.DataItem("RMD_OCCUPDATE"), "dd/MM/yyyy hh:mm:ss tt"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblRoomType"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control11
            Return ctrl
        End Function

        Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("Room_Type"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblNurStation"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control12
            Return ctrl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("Nur_Station"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Per-row hidden field carrying the row's shared-bed status. Its ID repeats in every row,
        ''' but each RepeaterItem is a naming container, so the rendered ids stay unique.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidrptsharedbedstatus"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Filled from BDC_SHAREDBED when the row is bound; the value posts back with that
            ' row's other controls.
            target.Value = Convert.ToString(Container.DataItem("BDC_SHAREDBED"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As CheckBox
            Dim ctrl As New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ChkSel"
            ctrl.CssClass = "mutcheckbox"
            ' Clicking calls the client-side mutex function with the clicked element; the shared
            ' mutcheckbox class lets script find all row checkboxes.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "mutex(this);")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As CheckBox = CType(sender, CheckBox)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' data-slno carries the row's RM_SLNO, so client script can tell which bed row was
            ' ticked.
            CType(target, IAttributeAccessor).SetAttribute("data-slno", Convert.ToString(Container.DataItem("RM_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template: one &lt;tr&gt; with eight cells in this order — serial number, room, bed
        ''' number, allocated for, allocated date, room type, nursing station plus the hidden
        ''' shared-bed field, and the select checkbox. Any header columns must match this order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim lblSlNo, lblRoom, lblBedNo, lblAllocatedFor, lblAllocatedDate, lblRoomType, lblNurStation As Label
            Dim hidRptSharedBedStatus As HtmlInputHidden
            Dim chkSel As CheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <tr style=""background-color: #F7F7F7;"">" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblSlNo = __BuildControl__control6()
            parser.AddParsedSubObject(lblSlNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                   <td>" & vbCrLf & "                                    "))
            lblRoom = __BuildControl__control7()
            parser.AddParsedSubObject(lblRoom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblBedNo = __BuildControl__control8()
            parser.AddParsedSubObject(lblBedNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblAllocatedFor = __BuildControl__control9()
            parser.AddParsedSubObject(lblAllocatedFor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblAllocatedDate = __BuildControl__control10()
            parser.AddParsedSubObject(lblAllocatedDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblRoomType = __BuildControl__control11()
            parser.AddParsedSubObject(lblRoomType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            lblNurStation = __BuildControl__control12()
            parser.AddParsedSubObject(lblNurStation)
            ' The hidden shared-bed field sits inside the nursing station cell, not in a cell of
            ' its own, so the column count stays at eight.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            hidRptSharedBedStatus = __BuildControl__control13()
            parser.AddParsedSubObject(hidRptSharedBedStatus)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            chkSel = __BuildControl__control14()
            parser.AddParsedSubObject(chkSel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Footer template; its only content is the closing &lt;/table&gt; tag, which pairs with a
        ''' table opened earlier in the markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Bed list repeater with header, item and footer templates. It renders rows only when page
        ''' code gives it a data source and calls DataBind; until then only the template markup it
        ''' was given appears.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptBedList() As Repeater
            Dim ctrl As New Repeater()
            rptBedList = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control4))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control5))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control15))
            ctrl.ID = "rptBedList"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden field next to the nursing station search box; it has no initial value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnNscodelist() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnNscodelist = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnNscodelist"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Nursing station search box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTxtNsSerch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            TxtNsSerch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' HtmlInputText ignores assignments to Name and renders its UniqueID as the name, so
            ' this value and the "search" on txtsearch do not reach the rendered markup.
            ctrl.Name = "txtsearch"
            ctrl.ID = "TxtNsSerch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Nursing Station")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
            Return ctrl
        End Function

        ''' <summary>
        ''' General search box over bed, room type and nursing station, fixed at 300px wide.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtsearch() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtsearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.Name = "search"
            ctrl.ID = "txtsearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Bed / Room Type / Nursing Station")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 300px")
            Return ctrl
        End Function

        ''' <summary>
        ''' "All" caption placed absolutely at 488px, 22px left of the ChkAll checkbox at 510px, so
        ''' the caption sits just before the box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlAllSpan() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            AllSpan = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 12px; font-weight: bold; position: absolute; left: 488px; margin: 4px 5px 0px 0px;")
            ctrl.ID = "AllSpan"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("All"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Select-all checkbox; it uses the same inline font and margin values as the caption so
        ''' the two line up.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlChkAll() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            ChkAll = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "ChkAll"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "All")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 12px; font-weight: bold; position: absolute; left: 510px; margin: 4px 5px 0px 0px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Room type text box for the target of the shift; the hidden fields after it hold the
        ''' matching room type, type description and category values.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_BedShift_Room_Type() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Div_BedShift_Room_Type = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "Div_BedShift_Room_Type"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Room_Type() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Room_Type = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Room_Type"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Room_Typedesc() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Room_Typedesc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Room_Typedesc"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Room_Category() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Room_Category = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Room_Category"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Display-only nursing station div for the target; its whitespace child is replaced when
        ''' text is set. Hid_Nursing_Station, built next, carries the value that is posted back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_BedShift_Nursing_Station() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_BedShift_Nursing_Station = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_BedShift_Nursing_Station"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Nursing_Station() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Nursing_Station = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Nursing_Station"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Display-only target bed div; Hid_Bed_Number and Hid_Bed_Code, built after it, carry the
        ''' bed number and bed code that are posted back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_BedShift_Bed_Number() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            Div_BedShift_Bed_Number = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Div_BedShift_Bed_Number"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Bed_Number() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Bed_Number = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Bed_Number"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHid_Bed_Code() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Hid_Bed_Code = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Hid_Bed_Code"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Text box labelled "Shift Date" in the surrounding markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtOccuppiedDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtOccuppiedDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtOccuppiedDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            Return ctrl
        End Function

        ''' <summary>
        ''' Save button. No Click handler is attached in this class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim ctrl As New Button()
            btSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btSave"
            ctrl.Text = "Save [Alt+S]"
            ctrl.CssClass = "NewButton"
            ' The inline style is given under the attribute name "Style" and spans a line break;
            ' browsers treat attribute names case-insensitively and ignore whitespace between
            ' declarations.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px;" & vbCrLf & "                            height: 37px; width: 100px; top: 0px; left: 0px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Button hidden with display:none. The render method writes its ClientID into the page
        ''' script, so client code can address it by its rendered id.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnpatid() As Button
            Dim ctrl As New Button()
            Btnpatid = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Btnpatid"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display:none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel1. Controls are added in the exact order they appear in
        ''' the output, with plain and resource-based literals supplying the markup and captions (Ip
        ''' No., Doctor, Admission Date, Nursing Station, Bed, Shift Date) between them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim ctlHidSR As HtmlInputHidden
            Dim ctlAdmissionDate As HtmlGenericControl
            Dim ctlBedList As Repeater
            Dim ctlNsCodeList As HtmlInputHidden
            Dim ctlNsSearch, ctlSearch As HtmlInputText
            Dim ctlAllSpan As HtmlGenericControl
            Dim ctlChkAll As HtmlInputCheckBox
            Dim ctlRoomType As HtmlInputText
            Dim ctlHidRoomType, ctlHidRoomTypeDesc, ctlHidShareToBedStatus, ctlHidRoomCategory As HtmlInputHidden
            Dim ctlNursingStation As HtmlGenericControl
            Dim ctlHidNursingStation As HtmlInputHidden
            Dim ctlBedNumber As HtmlGenericControl
            Dim ctlHidBedNumber, ctlHidBedCode As HtmlInputHidden
            Dim ctlOccupiedDate As HtmlInputText
            Dim ctlSave, ctlPatId As Button
            Dim ctlPatientIdHidden, ctlHidShareFromBedStatus, ctlHidFullRent As HtmlInputHidden
            Dim ctlPatientId As HtmlInputText
            Dim ctlIpNumber, ctlDoctorName, ctlPatientName As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            ' Hidden confirmation container, emitted first inside the panel; it starts empty.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "              <div id=""divconfirmation"" title=""Confirmation""  class =""confirmation "" style=""display: none;"">" & vbCrLf & "                            </div>  " & vbCrLf & "            "))
            ctlHidSR = __BuildControlhidSR()
            parser.AddParsedSubObject(ctlHidSR)
            parser.AddParsedSubObject(New LiteralControl("                                                   " & vbCrLf & "            "))
            ctlHidShareToBedStatus = __BuildControlhidsharetobedstatus()
            parser.AddParsedSubObject(ctlHidShareToBedStatus)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ctlPatientIdHidden = __BuildControlhfPatientID()
            parser.AddParsedSubObject(ctlPatientIdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ctlHidShareFromBedStatus = __BuildControlhidsharefrombedstatus()
            parser.AddParsedSubObject(ctlHidShareFromBedStatus)
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "            "))
            ctlHidFullRent = __BuildControlhidIPCFULLRENTFIRSTOCCUPPT()
            parser.AddParsedSubObject(ctlHidFullRent)
            ' Resource slice offset 1313, length 836, continues straight after the repeater header
            ' slice (0 + 1313) and comes before the Patient ID box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1313, 836, True))
            ctlPatientId = __BuildControlDiv_Patient_ID()
            parser.AddParsedSubObject(ctlPatientId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Ip No.</div>" & vbCrLf & "                    "))
            ctlIpNumber = __BuildControlDiv_IP_Number()
            parser.AddParsedSubObject(ctlIpNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Doctor</div>" & vbCrLf & "                    "))
            ctlDoctorName = __BuildControlDiv_Doctor_Name()
            parser.AddParsedSubObject(ctlDoctorName)
            ' Slice 2149 = 1313 + 836, length 333, comes before the patient name div.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2149, 333, True))
            ctlPatientName = __BuildControlDiv_Patient_Name()
            parser.AddParsedSubObject(ctlPatientName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Admission Date</div>" & vbCrLf & "                    "))
            ctlAdmissionDate = __BuildControlDiv_Admission_Date()
            parser.AddParsedSubObject(ctlAdmissionDate)
            ' Slice 2482 = 2149 + 333, length 418, leads into the bed list repeater.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2482, 418, True))
            ctlBedList = __BuildControlrptBedList()
            parser.AddParsedSubObject(ctlBedList)
            ' Slice 2900 = 2482 + 418, length 376, comes between the repeater and the search
            ' controls.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2900, 376, True))
            ctlNsCodeList = __BuildControlhdnNscodelist()
            parser.AddParsedSubObject(ctlNsCodeList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlNsSearch = __BuildControlTxtNsSerch()
            parser.AddParsedSubObject(ctlNsSearch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlSearch = __BuildControltxtsearch()
            parser.AddParsedSubObject(ctlSearch)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlAllSpan = __BuildControlAllSpan()
            parser.AddParsedSubObject(ctlAllSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlChkAll = __BuildControlChkAll()
            parser.AddParsedSubObject(ctlChkAll)
            ' Slice 3276 = 2900 + 376, length 764, comes before the target room type box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3276, 764, True))
            ctlRoomType = __BuildControlDiv_BedShift_Room_Type()
            parser.AddParsedSubObject(ctlRoomType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidRoomType = __BuildControlHid_Room_Type()
            parser.AddParsedSubObject(ctlHidRoomType)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidRoomTypeDesc = __BuildControlHid_Room_Typedesc()
            parser.AddParsedSubObject(ctlHidRoomTypeDesc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidRoomCategory = __BuildControlHid_Room_Category()
            parser.AddParsedSubObject(ctlHidRoomCategory)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""bedshift_popup_txt1"">" & vbCrLf & "                            Nursing Station</div>" & vbCrLf & "                        "))
            ctlNursingStation = __BuildControlDiv_BedShift_Nursing_Station()
            parser.AddParsedSubObject(ctlNursingStation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidNursingStation = __BuildControlHid_Nursing_Station()
            parser.AddParsedSubObject(ctlHidNursingStation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_rht"">" & vbCrLf & "                        <div class=""bedshift_popup_txt1"">" & vbCrLf & "                            Bed</div>" & vbCrLf & "                        "))
            ctlBedNumber = __BuildControlDiv_BedShift_Bed_Number()
            parser.AddParsedSubObject(ctlBedNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidBedNumber = __BuildControlHid_Bed_Number()
            parser.AddParsedSubObject(ctlHidBedNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            ctlHidBedCode = __BuildControlHid_Bed_Code()
            parser.AddParsedSubObject(ctlHidBedCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""bedshift_popup_txt1"">" & vbCrLf & "                            Shift Date</div>" & vbCrLf & "                        " & vbCrLf & "                        "))
            ctlOccupiedDate = __BuildControltxtOccuppiedDate()
            parser.AddParsedSubObject(ctlOccupiedDate)
            ' Slice 4040 = 3276 + 764, length 851, sits between the shift date box and the save
            ' button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4040, 851, True))
            ctlSave = __BuildControlbtSave()
            parser.AddParsedSubObject(ctlSave)
            ' Slice 4891 = 4040 + 851, length 300, ends at 5191, exactly where the render method's
            ' first slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4891, 300, True))
            ctlPatId = __BuildControlBtnpatid()
            parser.AddParsedSubObject(ctlPatId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Trigger naming Btnpatid by its server ID, so a click on that button inside the panel
        ''' causes a full postback instead of a partial one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As PostBackTrigger
            Dim trigger As New PostBackTrigger()
            trigger.ControlID = "Btnpatid"
            Return trigger
        End Function

        ''' <summary>
        ''' Adds the full-postback trigger to the panel's trigger collection; it is the only trigger
        ''' registered.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As PostBackTrigger = __BuildControl__control17()
            __ctrl.Add(trigger)
        End Sub

        ''' <summary>
        ''' UpdatePanel1 builds its content from __BuildControl__control3, and controls inside it
        ''' post back asynchronously except Btnpatid, which is registered as a full-postback
        ''' trigger.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdatePanel1 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            __BuildControl__control16(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the server form. The ScriptManager is added first because the UpdateProgress and
        ''' UpdatePanel added after it depend on it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBedShifting() As HtmlForm
            Dim ctrl As New HtmlForm()
            BedShifting = ctrl
            ctrl.ID = "BedShifting"
            Dim ctlScriptManager As ScriptManager
            Dim ctlLoadMessage As UpdateProgress
            Dim ctlUpdatePanel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ctlScriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(ctlScriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"">" & vbCrLf & "        "))
            ctlLoadMessage = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(ctlLoadMessage)
            ' divMessage and divDictionary are emitted hidden and empty, outside the UpdatePanel,
            ' so a partial update of the panel does not replace them.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "        </div>        " & vbCrLf & "        " & vbCrLf & "        <div id=""divDictionary"" style=""display: none""></div>" & vbCrLf & "        "))
            ctlUpdatePanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(ctlUpdatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "    </div>" & vbCrLf & "    <!--SummaryDiv""-->" & vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the page's top-level children: share-rent radio, zero-rent radio and the form, in
        ''' that order, which the render method relies on as Controls(0), (1) and (2).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ip_bedshift_aspx)
            ' InitializeCulture runs before any control is built, so culture-dependent work such
            ' as the date format in the row binding uses the culture it sets.
            InitializeCulture()
            Dim ctlShareRent As HtmlInputRadioButton = __BuildControlradsharerent()
            Dim ctlZeroRent As HtmlInputRadioButton
            Dim ctlForm As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(ctlShareRent)
            ctlZeroRent = __BuildControlradzerorent()
            parser.AddParsedSubObject(ctlZeroRent)
            ctlForm = __BuildControlBedShifting()
            parser.AddParsedSubObject(ctlForm)
            ' Replaces the default child rendering with __Render__control1, so these three
            ' controls appear only where that method explicitly renders them.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole page: resource slices starting at 5191 and chaining on (5191 + 4305 =
        ''' 9496, 9496 + 2518 = 12014, and so on up to 25587 + 8410 = 33997), with session values,
        ''' the hidden button id and the three child controls written in between.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 5191, 4305, True)
            ' OutletCode from the session is written directly into the output at this point, and
            ' written again after the next slice.
            __w.Write(Session("OutletCode"))
            Me.WriteUTF8ResourceString(__w, 9496, 2518, True)
            __w.Write(Session("OutletCode"))
            ' The literal opens with a quote and semicolon that close the string OutletCode was
            ' written into, then builds the IPAjaxRequest.aspx room type request URL and opens
            ' another quoted string for HoCode to fill.
            __w.Write("';" & vbCrLf & "                Outlet = """";" & vbCrLf & "                var controlId = $(this).attr('id');" & vbCrLf & "                RequestUrl = ""../IP/IPAjaxRequest.aspx?ReqType=IP_GetRoomTypeBS&rcCode="" + rcCode + ""&MhCode="" + '")
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 12014, 1147, True)
            ' ClientID gives the rendered id of the hidden button, including any naming-container
            ' prefix, so script refers to the element that actually appears in the output.
            __w.Write(Btnpatid.ClientID)
            Me.WriteUTF8ResourceString(__w, 13161, 2186, True)
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 15347, 6613, True)
            ' Controls(0) is the share-rent radio, rendered here with its caption written after
            ' it; Controls(1) is the zero-rent radio.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(" <b>Share Rent</b>  ")
            parameterContainer.Controls(1).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 21960, 3627, True)
            ' Like the other session writes, this one writes nothing when HoCode is missing
            ' from the session.
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 25587, 8410, True)
            ' Controls(2) is the server form with everything inside it; the closing body and html
            ' tags follow it.
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Sets the resource pointer before building the tree, because the literal builders and the
        ''' render method read from it; building first would leave them no markup to read.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(ip_bedshift_aspx.__stringResource, 0)
            __BuildControlTree(Me)
            ' Adds the shared file dependencies to this request.
            Me.AddWrappedFileDependencies(ip_bedshift_aspx.__fileDependencies)
            ' Switches on request validation, so posted form values, query strings and cookies are
            ' checked when page code reads them.
            Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Fixed hash identifying this page's control hierarchy to the framework, which ties view
        ''' state to it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1448071000
        End Function

        ''' <summary>
        ''' Request entry point; it hands straight to the base page processing, which runs the page
        ''' lifecycle.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
