' Supplies a page theme that styles five standard Web controls (LinkButton, DropDownList,
' CheckBox, RadioButtonList, Calendar) and links one style sheet. The constructor stores one
' ControlSkin per control type in __controlSkins, keyed by shared skin keys. The base PageTheme
' reads that dictionary through ControlSkins and calls the matching builder delegate on each
' control to apply the theme. Each builder casts the control, sets its fonts and sizes, and
' returns the same instance. The Calendar builder also hands each of its sub-styles to a small
' helper Sub.
Option Explicit On

Namespace ASP
'''<summary>
'''Provides information about the themes, skins, and style sheets applied to this theme.
'''</summary>
Public Class Padrao
    Inherits System.Web.UI.PageTheme
    
    ''' <summary>
    ''' Skin builder for LinkButton. The CType cast only holds because the constructor registers
    ''' this delegate under the LinkButton type; any other control type would throw
    ''' InvalidCastException.
    ''' </summary>
    Private Function __BuildControl__control2(ByVal __ctrl As System.Web.UI.Control) As System.Web.UI.Control
        
        Dim __rootCtrl As System.Web.UI.WebControls.LinkButton = CType(__ctrl,System.Web.UI.WebControls.LinkButton)
        ' Assigning a one-element array replaces any font family list the control already had,
        ' rather than adding to it.
        __rootCtrl.Font.Names = New String() {"Verdana"}
        __rootCtrl.Font.Size = System.Web.UI.WebControls.FontUnit.Point(8)
        Return __rootCtrl
        
    End Function
    
    Private Function __BuildControl__control3(ByVal __ctrl As System.Web.UI.Control) As System.Web.UI.Control
        
        Dim __rootCtrl As System.Web.UI.WebControls.DropDownList = CType(__ctrl,System.Web.UI.WebControls.DropDownList)
        __rootCtrl.Font.Names = New String() {"Verdana"}
        __rootCtrl.Font.Size = System.Web.UI.WebControls.FontUnit.Point(8)
        ' Unlike the other builders, this one also fixes the list's height at 20 pixels.
        __rootCtrl.Height = System.Web.UI.WebControls.Unit.Pixel(20)
        Return __rootCtrl
        
    End Function
    
    Private Function __BuildControl__control4(ByVal __ctrl As System.Web.UI.Control) As System.Web.UI.Control
        
        Dim __rootCtrl As System.Web.UI.WebControls.CheckBox = CType(__ctrl,System.Web.UI.WebControls.CheckBox)
        __rootCtrl.Font.Names = New String() {"Verdana"}
        __rootCtrl.Font.Size = System.Web.UI.WebControls.FontUnit.Point(8)
        Return __rootCtrl
        
    End Function
    
    Private Function __BuildControl__control5(ByVal __ctrl As System.Web.UI.Control) As System.Web.UI.Control
        
        Dim __rootCtrl As System.Web.UI.WebControls.RadioButtonList = CType(__ctrl,System.Web.UI.WebControls.RadioButtonList)
        __rootCtrl.Font.Names = New String() {"Verdana"}
        __rootCtrl.Font.Size = System.Web.UI.WebControls.FontUnit.Point(8)
        Return __rootCtrl
        
    End Function
    
    ''' <summary>
    ''' The helpers from here to control13 return nothing; they change the TableItemStyle object
    ''' that __BuildControl__control6 passes in from the calendar.
    ''' </summary>
    Private Sub __BuildControl__control7(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        ' The RGB triple 0, 84, 227 is reused for the title background and the day-header text, so
        ' changing the colour means editing all three places.
        __ctrl.BackColor = System.Drawing.Color.FromArgb(CType(0,Integer),CType(84,Integer),CType(227,Integer))
        __ctrl.ForeColor = System.Drawing.Color.White
        
    End Sub
    
    Private Sub __BuildControl__control8(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        ' Today's cell gets only a CSS class, so its look depends on the linked Padrao.css, not on
        ' properties set here.
        __ctrl.CssClass = "CalendarioHoje"
        
    End Sub
    
    Private Sub __BuildControl__control9(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        ' This RGB triple appears only here, for days outside the shown month.
        __ctrl.ForeColor = System.Drawing.Color.FromArgb(CType(172,Integer),CType(168,Integer),CType(153,Integer))
        
    End Sub
    
    Private Sub __BuildControl__control10(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        __ctrl.Font.Underline = false
        
    End Sub
    
    Private Sub __BuildControl__control11(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        ' Applied to the next/previous month links.
        __ctrl.ForeColor = System.Drawing.Color.White
        __ctrl.Font.Bold = true
        __ctrl.Font.Underline = false
        
    End Sub
    
    Private Sub __BuildControl__control12(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        __ctrl.ForeColor = System.Drawing.Color.FromArgb(CType(0,Integer),CType(84,Integer),CType(227,Integer))
        __ctrl.Font.Bold = false
        
    End Sub
    
    Private Sub __BuildControl__control13(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        
        __ctrl.BackColor = System.Drawing.Color.FromArgb(CType(0,Integer),CType(84,Integer),CType(227,Integer))
        __ctrl.ForeColor = System.Drawing.Color.White
        __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None
        __ctrl.Font.Bold = true
        
    End Sub
    
    ''' <summary>
    ''' Builds the Calendar skin: a fixed 192×155 pixel size, Verdana 8pt, and no border. Each
    ''' helper below writes to a different style object, so their order does not change the result.
    ''' </summary>
    Private Function __BuildControl__control6(ByVal __ctrl As System.Web.UI.Control) As System.Web.UI.Control
        
        Dim __rootCtrl As System.Web.UI.WebControls.Calendar = CType(__ctrl,System.Web.UI.WebControls.Calendar)
        __rootCtrl.Height = System.Web.UI.WebControls.Unit.Pixel(155)
        __rootCtrl.Width = System.Web.UI.WebControls.Unit.Pixel(192)
        __rootCtrl.Font.Names = New String() {"Verdana"}
        __rootCtrl.Font.Size = System.Web.UI.WebControls.FontUnit.Point(8)
        __rootCtrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None
        Me.__BuildControl__control7(__rootCtrl.SelectedDayStyle)
        Me.__BuildControl__control8(__rootCtrl.TodayDayStyle)
        Me.__BuildControl__control9(__rootCtrl.OtherMonthDayStyle)
        Me.__BuildControl__control10(__rootCtrl.DayStyle)
        Me.__BuildControl__control11(__rootCtrl.NextPrevStyle)
        Me.__BuildControl__control12(__rootCtrl.DayHeaderStyle)
        Me.__BuildControl__control13(__rootCtrl.TitleStyle)
        Return __rootCtrl
        
    End Function
    
    ''' <summary>
    ''' Initial capacity 5 matches the five skins added in the constructor. HybridDictionary works
    ''' as a small list and switches to a hashtable as it grows.
    ''' </summary>
    Private __controlSkins As System.Collections.Specialized.HybridDictionary = New System.Collections.Specialized.HybridDictionary(5)
    
    ''' <summary>
    ''' An app-relative path to the theme's only linked style sheet, handed to the base class
    ''' through LinkedStyleSheets.
    ''' </summary>
    Private __linkedStyleSheets As String() = New String() {"~/App_Themes/Padrao/Padrao.css"}
    
    ''' <summary>
    ''' These keys are shared and built once per application domain from the control type via
    ''' CreateSkinKey. The constructor uses them so that every instance stores its skins under the
    ''' same key objects.
    ''' </summary>
    Private Shared __BuildControl__control2_skinKey As Object = System.Web.UI.PageTheme.CreateSkinKey(GetType(System.Web.UI.WebControls.LinkButton), "")
    
    Private Shared __BuildControl__control3_skinKey As Object = System.Web.UI.PageTheme.CreateSkinKey(GetType(System.Web.UI.WebControls.DropDownList), "")
    
    Private Shared __BuildControl__control4_skinKey As Object = System.Web.UI.PageTheme.CreateSkinKey(GetType(System.Web.UI.WebControls.CheckBox), "")
    
    Private Shared __BuildControl__control5_skinKey As Object = System.Web.UI.PageTheme.CreateSkinKey(GetType(System.Web.UI.WebControls.RadioButtonList), "")
    
    Private Shared __BuildControl__control6_skinKey As Object = System.Web.UI.PageTheme.CreateSkinKey(GetType(System.Web.UI.WebControls.Calendar), "")
    
    Private Shared __initialized As Boolean = false
    
    ''' <summary>
    ''' AddressOf Me binds each builder to this instance. Each new theme object therefore fills its
    ''' own dictionary, which starts empty.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.__controlSkins.Item(__BuildControl__control2_skinKey) = New System.Web.UI.ControlSkin(GetType(System.Web.UI.WebControls.LinkButton), AddressOf Me.__BuildControl__control2)
        Me.__controlSkins.Item(__BuildControl__control3_skinKey) = New System.Web.UI.ControlSkin(GetType(System.Web.UI.WebControls.DropDownList), AddressOf Me.__BuildControl__control3)
        Me.__controlSkins.Item(__BuildControl__control4_skinKey) = New System.Web.UI.ControlSkin(GetType(System.Web.UI.WebControls.CheckBox), AddressOf Me.__BuildControl__control4)
        Me.__controlSkins.Item(__BuildControl__control5_skinKey) = New System.Web.UI.ControlSkin(GetType(System.Web.UI.WebControls.RadioButtonList), AddressOf Me.__BuildControl__control5)
        Me.__controlSkins.Item(__BuildControl__control6_skinKey) = New System.Web.UI.ControlSkin(GetType(System.Web.UI.WebControls.Calendar), AddressOf Me.__BuildControl__control6)
        ' The shared flag becomes true on the first construction and stays true for later
        ' instances.
        If Not __initialized Then
            __initialized = true
        End If
    End Sub
    
    ''' <summary>
    ''' The theme's folder, given to the base class as the directory for its template source.
    ''' </summary>
    Protected Overrides ReadOnly Property AppRelativeTemplateSourceDirectory() As String
        Get
            Return "~/App_Themes/Padrao/"
        End Get
    End Property
    
    ''' <summary>
    ''' Returns the live dictionary filled by the constructor, not a copy.
    ''' </summary>
    Protected Overrides ReadOnly Property ControlSkins() As System.Collections.IDictionary
        Get
            Return Me.__controlSkins
        End Get
    End Property
    
    ''' <summary>
    ''' Returns the field's array itself, so a change to an element would affect later calls.
    ''' </summary>
    Protected Overrides ReadOnly Property LinkedStyleSheets() As String()
        Get
            Return Me.__linkedStyleSheets
        End Get
    End Property
End Class
End Namespace
