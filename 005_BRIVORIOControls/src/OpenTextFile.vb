''' <summary>
''' Prints Text in Font across as many pages as needed. Text and Font must both be set before either
''' Print overload is called.
''' </summary>
Friend Class TechPrinter
    ''' <summary>
    ''' WithEvents makes the Handles clause on the PrintPage handler attach whenever this field is
    ''' assigned. Assigning a new document here moves the handler to it.
    ''' </summary>
    Private WithEvents m_PrintDocument As Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Working copy of Text that the PrintPage handler shortens page by page. Text itself is never
    ''' consumed.
    ''' </summary>
    Private m_PrintText As String
    ''' <summary>
    ''' Stays Nothing until the Font property is assigned, because the constructor sets no default.
    ''' Both MeasureString and DrawString in the page handler read it on every page through the Font
    ''' property.
    ''' </summary>
    Private m_Font As System.Drawing.Font
    ''' <summary>
    ''' Stays Nothing until the Text property is assigned. Each Print overload copies it into
    ''' m_PrintText, and the page handler then calls Substring and Length on that copy. That is why
    ''' the class summary requires Text before printing.
    ''' </summary>
    Private m_Text As String

    ''' <summary>
    ''' Only the document is created here. Font and Text are left unset, so the caller must assign
    ''' both between construction and the first Print call.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        ' Created once per printer, so the document is never Nothing when either Print overload
        ' runs.
        m_PrintDocument = New Drawing.Printing.PrintDocument
    End Sub

    ''' <summary>
    ''' Prints at once with no dialog. PrintDocument.Print runs the whole job on the calling thread
    ''' before it returns. When it returns without an exception, the handler has set HasMorePages to
    ''' False, which it does only once m_PrintText is empty.
    ''' </summary>
    Friend Sub Print()
        ' Copied at the start of every job, so each print restarts from the full text even after
        ' an earlier job emptied the working copy.
        m_PrintText = Me.Text
        ' PrintDocument.Print raises PrintPage once per page until HasMorePages is False. It uses
        ' the document's current PrinterSettings, which are the default printer unless the dialog
        ' overload replaced them.
        m_PrintDocument.Print()
    End Sub

    ''' <summary>
    ''' Shows a modal print dialog owned by Owner and prints only if the user confirms.
    ''' </summary>
    Friend Sub Print(ByVal Owner As Windows.Forms.Control)
        ' Receives the button the user chose. Only DialogResult.OK leads to printing below.
        Dim retVal As DialogResult
        ' A dialog is created for each call and disposed at the end of that call. Nothing about
        ' the dialog outlives this method except the settings handed to m_PrintDocument.
        Dim dlg As PrintDialog
        ' Copied before the dialog opens. If the dialog is cancelled the copy is simply not used.
        m_PrintText = Me.Text

        ' Neither dlg.Document nor dlg.PrinterSettings is set before the dialog is shown. The
        ' dialog therefore starts from its own fresh settings, not from settings an earlier call
        ' left on m_PrintDocument, so an earlier choice is not preselected.
        dlg = New PrintDialog
        ' Blocks until the user closes the dialog. Owner becomes the dialog's parent window, so
        ' the dialog stays in front of it while open.
        retVal = dlg.ShowDialog(Owner)

        ' Any result other than OK, including closing the dialog, prints nothing and leaves the
        ' document's printer settings unchanged.
        If retVal = Windows.Forms.DialogResult.OK Then
            ' The chosen settings stay on the document. A later call to the parameterless Print on
            ' the same instance reuses the printer picked here.
            m_PrintDocument.PrinterSettings = dlg.PrinterSettings
            ' Runs while dlg is still alive. The same PrintPage handler paginates this job as in
            ' the parameterless overload, starting from the copy taken before the dialog opened.
            m_PrintDocument.Print()
        End If
        ' Reached on both the OK path and the cancel path. Disposing the dialog here does not undo
        ' the settings already assigned to m_PrintDocument.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Read on every page. Changing it during a job changes the font of the pages still to come,
    ''' and MeasureString and DrawString reject a Nothing font.
    ''' </summary>
    Public Property Font() As System.Drawing.Font
        Get
            ' Returns whatever was last assigned, or Nothing if the setter was never called.
            Return m_Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Accepts any value, including Nothing, with no check and no notification. A Nothing
            ' font only fails later, when the page handler measures or draws with it.
            m_Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only when a Print call starts. Changes made while a job is running do not alter the
    ''' pages of that job.
    ''' </summary>
    Public Property Text() As String
        Get
            ' Returns the stored string unchanged. The page handler never reads this field
            ' directly; it reads only the working copy.
            Return m_Text
        End Get
        Set(ByVal Value As String)
            ' Stored without validation. Because each Print call copies the value fresh, assigning
            ' new text between two jobs makes the second job print the new text in full.
            m_Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Prints as much of the remaining text as fits inside the margins, then keeps the rest for the
    ''' next page. For example, 5000 characters where 3200 fit on page one leave 1800, so
    ''' HasMorePages is True. If those 1800 all fit on page two, the remainder is empty and the job
    ''' ends after two pages.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        ' Output of MeasureString: the number of leading characters of m_PrintText that fit within
        ' MarginBounds. It is used as the cut point for the remainder. For example, with 1800
        ' characters left of which 1200 fit, totalChars is 1200, Substring(1200) keeps the last
        ' 600, and a third page follows.
        Dim totalChars As Integer = 0
        ' Filled by MeasureString because that overload requires both output arguments, but never
        ' read afterwards. Pagination depends on the character count alone.
        Dim totalLines As Integer = 0

        ' Counts how many characters of the remaining text fit in the margin area. totalChars is
        ' the only output used.
        e.Graphics.MeasureString(m_PrintText, Me.Font, e.MarginBounds.Size, StringFormat.GenericTypographic, totalChars, totalLines)

        ' Uses the same text, font, bounds and StringFormat as the measurement above, so the drawn
        ' part matches the counted prefix. Changing one call without the other would drop or
        ' repeat characters at page breaks. Text beyond the rectangle is clipped here and carried
        ' to the next page below.
        e.Graphics.DrawString(m_PrintText, Me.Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)

        ' When every character fitted, totalChars equals the length and Substring returns an empty
        ' string.
        m_PrintText = m_PrintText.Substring(totalChars)
        ' Empty text still produces one blank page: totalChars is 0, the remainder stays empty,
        ' and printing stops after the first page.
        e.HasMorePages = m_PrintText.Length > 0
    End Sub

End Class

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Module Resources

        ''' <summary>
        ''' Built on the first read of ResourceManager and reused for every later lookup.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' When Nothing, every lookup uses the calling thread's CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' There is no lock. Concurrent first reads may each build a manager, but each
                ' reads the same embedded resources and only the last one stored is kept.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the embedded resource name in this assembly.
                    ' Otherwise the first GetString call throws MissingManifestResourceException.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.Controls.Resources", GetType(Resources).Assembly)
                    ' Once assigned, this field is never reset anywhere in this module. Every
                    ' later read of ResourceManager, and therefore every string property below,
                    ' skips construction and reuses this manager.
                    resourceMan = temp
                End If
                ' Returns the cached manager whether it was built just now or by an earlier read.
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Shared by the whole module, so a value set here affects lookups on every thread.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' Setting Nothing returns all lookups to the thread's CurrentUICulture.
                resourceCulture = value
            End Set
        End Property

        ''' <summary>
        ''' Each property below looks up its key at the moment it is read. The returned text follows
        ''' Culture or the current UI culture at that time, not at the first use of the module.
        ''' </summary>
        Public ReadOnly Property AddNewApproach() As String
            Get
                ' GetString returns Nothing when the key exists neither for the requested culture
                ' nor in any fallback culture. Callers then receive Nothing rather than an
                ' exception.
                Return ResourceManager.GetString("AddNewApproach", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Members of a module are reachable through its enclosing namespace, so callers write
        ''' My.Resources.AddNewFeedLink. HideModuleName only keeps the module name itself out of
        ''' IntelliSense.
        ''' </summary>
        Public ReadOnly Property AddNewFeedLink() As String
            Get
                ' Going through the ResourceManager property means the first read of any string
                ' property, this one included, is what builds the shared manager.
                Return ResourceManager.GetString("AddNewFeedLink", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AddNewRapidLink() As String
            Get
                ' Passes the resourceCulture field directly rather than reading the Culture
                ' property. Both hold the same value, so setting Culture affects this lookup on
                ' its next read.
                Return ResourceManager.GetString("AddNewRapidLink", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Annotation() As String
            Get
                Return ResourceManager.GetString("Annotation", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A key ending in 1 is a separate resource entry from the key without the suffix. Each
        ''' property reads only its own entry.
        ''' </summary>
        Public ReadOnly Property Annotation1() As String
            Get
                ' Annotation and Annotation1 can hold different text for the same culture. A
                ' caller gets whichever entry's property it reads, with no fallback between the
                ' two keys.
                Return ResourceManager.GetString("Annotation1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AppName() As String
            Get
                ' The value is fetched again on every read and not stored in this module. A caller
                ' that keeps the returned string holds the text of the culture that was active
                ' when it read it.
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Arc() As String
            Get
                Return ResourceManager.GetString("Arc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Arc1() As String
            Get
                ' Looked up under its own key like Arc above. Removing either entry from the
                ' resource file affects only the property that names it.
                Return ResourceManager.GetString("Arc1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Bridge() As String
            Get
                Return ResourceManager.GetString("Bridge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CannotAddKBTool() As String
            Get
                ' GetString returns the stored text unchanged. If the text holds placeholders, the
                ' caller must fill them, for example with String.Format, because nothing here
                ' formats it.
                Return ResourceManager.GetString("CannotAddKBTool", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cannotfindname() As String
            Get
                ' ResourceManager matches keys case-sensitively unless its IgnoreCase flag is set,
                ' and this module never sets it. This all-lowercase key must match the resource
                ' entry's casing exactly.
                Return ResourceManager.GetString("Cannotfindname", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ChainFeature() As String
            Get
                Return ResourceManager.GetString("ChainFeature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ChainFeature1() As String
            Get
                Return ResourceManager.GetString("ChainFeature1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CharactersRemaining() As String
            Get
                ' Only the message text comes from here. Any count shown with it is supplied and
                ' combined by the caller.
                Return ResourceManager.GetString("CharactersRemaining", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CharactersRemaining1() As String
            Get
                Return ResourceManager.GetString("CharactersRemaining1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Circle() As String
            Get
                Return ResourceManager.GetString("Circle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Circle1() As String
            Get
                Return ResourceManager.GetString("Circle1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ComGraphicObject() As String
            Get
                ' A satellite assembly for a specific culture that lacks this key falls back to
                ' the parent culture and then to the neutral resources before Nothing is returned.
                Return ResourceManager.GetString("ComGraphicObject", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ComGraphicObject1() As String
            Get
                Return ResourceManager.GetString("ComGraphicObject1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cubic() As String
            Get
                ' Cubic has no numbered partner key in this module, so there is only one entry to
                ' translate and look up.
                Return ResourceManager.GetString("Cubic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Curve() As String
            Get
                Return ResourceManager.GetString("Curve", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Curve1() As String
            Get
                Return ResourceManager.GetString("Curve1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dimension() As String
            Get
                ' Dimension and Dimension1 are fetched by two independent GetString calls. Reading
                ' both costs two lookups against the same cached manager.
                Return ResourceManager.GetString("Dimension", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dimension1() As String
            Get
                Return ResourceManager.GetString("Dimension1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Direct() As String
            Get
                ' Each lookup is a plain read through the shared manager. Many reads of this
                ' property do not grow any state in this module.
                Return ResourceManager.GetString("Direct", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DocToolIsInvalid() As String
            Get
                ' Returns text only. Deciding when a tool counts as invalid and showing the
                ' message are both left to the caller.
                Return ResourceManager.GetString("DocToolIsInvalid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DoesNotExist() As String
            Get
                ' Whether the stored text is a full sentence or a fragment meant to be joined with
                ' a name depends on the resource file, not on this code.
                Return ResourceManager.GetString("DoesNotExist", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Draft() As String
            Get
                ' A read with resourceCulture set to Nothing and one made after Culture has been
                ' set can return different text for this same key.
                Return ResourceManager.GetString("Draft", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DraftConicFeature() As String
            Get
                Return ResourceManager.GetString("DraftConicFeature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DraftConicFeature1() As String
            Get
                Return ResourceManager.GetString("DraftConicFeature1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property EditProperty() As String
            Get
                ' The property name and the key string are identical here. The lookup still relies
                ' on the literal string alone, so the two can drift apart only if one of them is
                ' edited by hand.
                Return ResourceManager.GetString("EditProperty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property EditProperty1() As String
            Get
                Return ResourceManager.GetString("EditProperty1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ErrorCreatingControl() As String
            Get
                ' Message keys such as this one are looked up exactly like short labels. The
                ' module makes no distinction between error text and display captions.
                Return ResourceManager.GetString("ErrorCreatingControl", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ErrorCreatingOperation() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingOperation", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ErrorCreatingTechInfoFile() As String
            Get
                ' Returns Nothing rather than throwing when the entry is absent everywhere in the
                ' fallback chain. A caller that shows the result directly then shows nothing.
                Return ResourceManager.GetString("ErrorCreatingTechInfoFile", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The key is the literal string, not the property name. Renaming the property alone leaves
        ''' the lookup unchanged, and renaming the resource entry requires changing this string to
        ''' match character for character.
        ''' </summary>
        Public ReadOnly Property espMill5xRapidLinkBridge() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkBridge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkBridgeVertical() As String
            Get
                ' The espMill5xRapidLink entries are separate keys that share a common prefix. The
                ' prefix has no meaning to ResourceManager, which treats each key as an unrelated
                ' name.
                Return ResourceManager.GetString("espMill5xRapidLinkBridgeVertical", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkFeedBridge() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkFeedBridge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkOutOfModelBox() As String
            Get
                ' Long keys cost nothing extra in this code. The whole string is passed to
                ' GetString exactly as written.
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBox", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkOutOfModelBoxPerpendicularToBox() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxPerpendicularToBox", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkOutOfModelBoxPerpendiculatToBoxWithAngleLimit() As String
            Get
                ' The property name and the key are spelled the same, letter for letter. A rename
                ' must change both in exactly the same way, or the property starts returning
                ' Nothing.
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxPerpendiculatToBoxWithAngleLimit", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkOutOfModelBoxVerticalAbove() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxVerticalAbove", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkOutOfModelBoxVerticalOutOfBox() As String
            Get
                ' Like the other espMill5xRapidLink entries, this key is independent. Adding a new
                ' option means adding both a resource entry and a property that names it exactly.
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxVerticalOutOfBox", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkRadialAroundXAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundXAxis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkRadialAroundYAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundYAxis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkRadialAroundZAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundZAxis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkTableTable3Steps() As String
            Get
                ' The digit inside this key is part of the name only. No count of steps is
                ' computed or checked here.
                Return ResourceManager.GetString("espMill5xRapidLinkTableTable3Steps", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkTableTable4Steps() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkTableTable4Steps", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property espMill5xRapidLinkVerticalAbove() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkVerticalAbove", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property EspritProcessFile() As String
            Get
                Return ResourceManager.GetString("EspritProcessFile", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The number in this key is part of its name only. Nothing in this module enforces any
        ''' length.
        ''' </summary>
        Public ReadOnly Property ExpressionCannotExceed250Chars() As String
            Get
                Return ResourceManager.GetString("ExpressionCannotExceed250Chars", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ExpressionEmpty() As String
            Get
                ' ExpressionEmpty, ExpressionLengthError and ExpressionCannotExceed250Chars are
                ' three separate entries. Which one a given check shows is decided by the code
                ' that reads them.
                Return ResourceManager.GetString("ExpressionEmpty", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ExpressionLengthError() As String
            Get
                Return ResourceManager.GetString("ExpressionLengthError", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Feature() As String
            Get
                Return ResourceManager.GetString("Feature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeatureChain() As String
            Get
                ' Feature and FeatureChain are unrelated keys, even though one name contains the
                ' other. GetString matches whole keys, never prefixes.
                Return ResourceManager.GetString("FeatureChain", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeatureChain1() As String
            Get
                Return ResourceManager.GetString("FeatureChain1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeatureObject() As String
            Get
                Return ResourceManager.GetString("FeatureObject", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeaturePTOP() As String
            Get
                Return ResourceManager.GetString("FeaturePTOP", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeaturePTOP1() As String
            Get
                Return ResourceManager.GetString("FeaturePTOP1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeatureSet() As String
            Get
                ' FeatureSet is looked up through the same shared manager as every other property.
                ' If Culture changed since the previous read, the returned text can differ.
                Return ResourceManager.GetString("FeatureSet", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FeatureSet1() As String
            Get
                Return ResourceManager.GetString("FeatureSet1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FluentArc() As String
            Get
                Return ResourceManager.GetString("FluentArc", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FluentCubic() As String
            Get
                Return ResourceManager.GetString("FluentCubic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Folder() As String
            Get
                Return ResourceManager.GetString("Folder", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FreeFormFeature() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FreeFormFeature1() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupFeature() As String
            Get
                Return ResourceManager.GetString("GroupFeature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupFeature1() As String
            Get
                Return ResourceManager.GetString("GroupFeature1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Hatch() As String
            Get
                Return ResourceManager.GetString("Hatch", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Hatch1() As String
            Get
                Return ResourceManager.GetString("Hatch1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Head() As String
            Get
                ' Head and Heads are distinct keys. The plural form is not derived from the
                ' singular; each comes only from its own resource entry.
                Return ResourceManager.GetString("Head", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Head1() As String
            Get
                Return ResourceManager.GetString("Head1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Heads() As String
            Get
                Return ResourceManager.GetString("Heads", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Hide() As String
            Get
                ' Reading this property returns text only. It hides nothing and changes no state.
                Return ResourceManager.GetString("Hide", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property IncompatibleTechnologyFile() As String
            Get
                Return ResourceManager.GetString("IncompatibleTechnologyFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property InvalidCLCodefor() As String
            Get
                Return ResourceManager.GetString("InvalidCLCodefor", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property InvalidConnectionToTheDatabase() As String
            Get
                Return ResourceManager.GetString("InvalidConnectionToTheDatabase", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property InvalidExpression() As String
            Get
                Return ResourceManager.GetString("InvalidExpression", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property InvalidFeatureDefinedInTechGUIFile() As String
            Get
                ' Names the technology GUI file only as message text. This module neither opens
                ' nor checks any file.
                Return ResourceManager.GetString("InvalidFeatureDefinedInTechGUIFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property InvalidToolForTechnology() As String
            Get
                Return ResourceManager.GetString("InvalidToolForTechnology", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property IsNothing() As String
            Get
                ' Despite its name, reading this property tests no object. It only returns the
                ' stored text for the key IsNothing.
                Return ResourceManager.GetString("IsNothing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Item() As String
            Get
                ' A parameterless property named Item is an ordinary member here, not a default
                ' property, because a Visual Basic default property needs at least one parameter.
                Return ResourceManager.GetString("Item", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Lateral() As String
            Get
                Return ResourceManager.GetString("Lateral", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property LateralStraighteningNoZNegative() As String
            Get
                Return ResourceManager.GetString("LateralStraighteningNoZNegative", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Leader() As String
            Get
                Return ResourceManager.GetString("Leader", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Leader1() As String
            Get
                Return ResourceManager.GetString("Leader1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Line() As String
            Get
                ' Line and Line1 return text from two separate entries, with no fallback from one
                ' key to the other.
                Return ResourceManager.GetString("Line", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Line1() As String
            Get
                Return ResourceManager.GetString("Line1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Missingdigitizetypes() As String
            Get
                Return ResourceManager.GetString("Missingdigitizetypes", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MissingTechGUIFile() As String
            Get
                ' Only supplies the message. Detecting that the file is missing happens in the
                ' caller.
                Return ResourceManager.GetString("MissingTechGUIFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NoAllowedFeaturesDefinedInTechGUIFile() As String
            Get
                Return ResourceManager.GetString("NoAllowedFeaturesDefinedInTechGUIFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property OpenTextFile() As String
            Get
                Return ResourceManager.GetString("OpenTextFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property OpenTextFile1() As String
            Get
                ' OpenTextFile1 is independent of OpenTextFile. A caller that needs both, for
                ' example a title and a filter, reads each property separately.
                Return ResourceManager.GetString("OpenTextFile1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Operation() As String
            Get
                Return ResourceManager.GetString("Operation", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Operation1() As String
            Get
                Return ResourceManager.GetString("Operation1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Point() As String
            Get
                Return ResourceManager.GetString("Point", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Point1() As String
            Get
                Return ResourceManager.GetString("Point1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Prompt_EsctoAbort() As String
            Get
                ' The underscore is part of the key itself. The Prompt_ entries are not grouped or
                ' nested in any way by the lookup.
                Return ResourceManager.GetString("Prompt_EsctoAbort", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Prompt_or() As String
            Get
                Return ResourceManager.GetString("Prompt_or", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Prompt_Select() As String
            Get
                ' As with every property here, the result can be Nothing if neither the requested
                ' culture nor any fallback holds the key. Concatenating it then contributes an
                ' empty string.
                Return ResourceManager.GetString("Prompt_Select", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Radius() As String
            Get
                Return ResourceManager.GetString("Radius", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Rapid() As String
            Get
                Return ResourceManager.GetString("Rapid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ResetExpression() As String
            Get
                Return ResourceManager.GetString("ResetExpression", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Result() As String
            Get
                Return ResourceManager.GetString("Result", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ResultsFor() As String
            Get
                ' The returned text is not combined with any subject here. Joining it with the
                ' name of what the results belong to is the caller's job.
                Return ResourceManager.GetString("ResultsFor", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ReturnObjectIsNothing() As String
            Get
                ' Plain message text. Nothing in this module inspects any returned object.
                Return ResourceManager.GetString("ReturnObjectIsNothing", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RuledFeature() As String
            Get
                Return ResourceManager.GetString("RuledFeature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property RuledFeature1() As String
            Get
                Return ResourceManager.GetString("RuledFeature1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SaveTextFile() As String
            Get
                Return ResourceManager.GetString("SaveTextFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SaveTextFile1() As String
            Get
                ' SaveTextFile and SaveTextFile1 mirror the OpenTextFile pair and follow the same
                ' rule: one key per property, read on demand.
                Return ResourceManager.GetString("SaveTextFile1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Segment() As String
            Get
                Return ResourceManager.GetString("Segment", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Segment1() As String
            Get
                Return ResourceManager.GetString("Segment1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SelectESPRITProcessFile() As String
            Get
                ' The key is passed as written, uppercase letters included, and must match the
                ' entry's case because lookups are case-sensitive.
                Return ResourceManager.GetString("SelectESPRITProcessFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SelectPrompt() As String
            Get
                Return ResourceManager.GetString("SelectPrompt", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SetToolValue() As String
            Get
                Return ResourceManager.GetString("SetToolValue", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Show() As String
            Get
                ' Returns text only. Reading it shows nothing and changes no state.
                Return ResourceManager.GetString("Show", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Smooth() As String
            Get
                Return ResourceManager.GetString("Smooth", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Solid() As String
            Get
                Return ResourceManager.GetString("Solid", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidBody() As String
            Get
                Return ResourceManager.GetString("SolidBody", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidBody1() As String
            Get
                ' SolidBody and SolidBody1 are looked up separately. A resource file that defines
                ' only one of them leaves the other property returning Nothing.
                Return ResourceManager.GetString("SolidBody1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidCurve() As String
            Get
                Return ResourceManager.GetString("SolidCurve", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidCurve1() As String
            Get
                Return ResourceManager.GetString("SolidCurve1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidEdge() As String
            Get
                Return ResourceManager.GetString("SolidEdge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidEdge1() As String
            Get
                Return ResourceManager.GetString("SolidEdge1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidFace() As String
            Get
                Return ResourceManager.GetString("SolidFace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidFace1() As String
            Get
                Return ResourceManager.GetString("SolidFace1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidFin() As String
            Get
                Return ResourceManager.GetString("SolidFin", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidFin1() As String
            Get
                Return ResourceManager.GetString("SolidFin1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidGroup() As String
            Get
                Return ResourceManager.GetString("SolidGroup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidGroup1() As String
            Get
                ' The numbered variants of the Solid entries follow one pattern: each property is
                ' bound to exactly one key, with no fallback between the two forms.
                Return ResourceManager.GetString("SolidGroup1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidLoop() As String
            Get
                Return ResourceManager.GetString("SolidLoop", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidLoop1() As String
            Get
                Return ResourceManager.GetString("SolidLoop1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidModel() As String
            Get
                Return ResourceManager.GetString("SolidModel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidModel1() As String
            Get
                Return ResourceManager.GetString("SolidModel1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidSurface() As String
            Get
                Return ResourceManager.GetString("SolidSurface", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property SolidSurface1() As String
            Get
                Return ResourceManager.GetString("SolidSurface1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_Computed() As String
            Get
                ' Keys in the Source_ series use an underscore as part of the name. Each one is an
                ' independent entry.
                Return ResourceManager.GetString("Source_Computed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_Computed1() As String
            Get
                Return ResourceManager.GetString("Source_Computed1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_Default() As String
            Get
                Return ResourceManager.GetString("Source_Default", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_Default1() As String
            Get
                Return ResourceManager.GetString("Source_Default1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_CYBERIODefault() As String
            Get
                ' The uppercase segment in this key must match the resource entry's casing
                ' exactly, because the manager's IgnoreCase flag is never set in this module.
                Return ResourceManager.GetString("Source_CYBERIODefault", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_CYBERIODefault1() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIODefault1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_CYBERIOProcessStep() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIOProcessStep", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_CYBERIOProcessStep1() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIOProcessStep1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_None() As String
            Get
                Return ResourceManager.GetString("Source_None", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_None1() As String
            Get
                Return ResourceManager.GetString("Source_None1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_SpeedFeed() As String
            Get
                ' Source_SpeedFeed is resolved at read time like every other entry, through
                ' resourceCulture or, when that is Nothing, the calling thread's UI culture.
                Return ResourceManager.GetString("Source_SpeedFeed", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_SpeedFeed1() As String
            Get
                Return ResourceManager.GetString("Source_SpeedFeed1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_User() As String
            Get
                Return ResourceManager.GetString("Source_User", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Source_User1() As String
            Get
                Return ResourceManager.GetString("Source_User1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Stations() As String
            Get
                ' A single key with no numbered partner. Only one entry needs to exist for this
                ' property to return text.
                Return ResourceManager.GetString("Stations", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STLModel() As String
            Get
                Return ResourceManager.GetString("STLModel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property STLModel1() As String
            Get
                Return ResourceManager.GetString("STLModel1", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Looked up like every other entry. The key is used exactly as written.
        ''' </summary>
        Public ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property String2() As String
            Get
                ' Like String1, the key is taken literally, so the name carries no other meaning
                ' to the lookup.
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Surface() As String
            Get
                Return ResourceManager.GetString("Surface", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Surface1() As String
            Get
                Return ResourceManager.GetString("Surface1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TextFile() As String
            Get
                Return ResourceManager.GetString("TextFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TextFile1() As String
            Get
                ' TextFile1 and TextFiles1 differ from TextFile and TextFiles only in their key
                ' strings. Each property returns only its own entry.
                Return ResourceManager.GetString("TextFile1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TextFiles() As String
            Get
                Return ResourceManager.GetString("TextFiles", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TextFiles1() As String
            Get
                Return ResourceManager.GetString("TextFiles1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ThreeAxesNoBridge() As String
            Get
                ' The message text comes from the resource file. No axis count is checked in this
                ' module.
                Return ResourceManager.GetString("ThreeAxesNoBridge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ThroughFixedPoint() As String
            Get
                Return ResourceManager.GetString("ThroughFixedPoint", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Turrets() As String
            Get
                Return ResourceManager.GetString("Turrets", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Unmounted() As String
            Get
                Return ResourceManager.GetString("Unmounted", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ValidFeatureNotFoundInGroup() As String
            Get
                ' Returns message text only. Searching a group for a valid feature is done
                ' elsewhere.
                Return ResourceManager.GetString("ValidFeatureNotFoundInGroup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Vertex() As String
            Get
                Return ResourceManager.GetString("Vertex", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Vertical() As String
            Get
                Return ResourceManager.GetString("Vertical", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property VerticalThenRadius() As String
            Get
                Return ResourceManager.GetString("VerticalThenRadius", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Vertices() As String
            Get
                ' Vertex and Vertices are separate singular and plural entries. The plural is
                ' never built from the singular.
                Return ResourceManager.GetString("Vertices", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property WorkCoordinate() As String
            Get
                Return ResourceManager.GetString("WorkCoordinate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property WorkCoordinate1() As String
            Get
                ' The last lookup in the module, bound to its key in the same way as
                ' WorkCoordinate above.
                Return ResourceManager.GetString("WorkCoordinate1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Created once, when the type is first used. Synchronized wraps the instance so that reads
        ''' and writes of its settings are serialized across threads.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        ''' <summary>
        ''' Returns the instance built by the shared field initializer, which runs before Default is
        ''' first accessed. Every caller of Default in the process receives that one synchronized
        ''' object.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                ' No new instance is created per read, so settings changed through one reference
                ' are visible through every other reference obtained here.
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace

Namespace My

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming MySettingsProperty, because
    ''' module members are promoted to the enclosing My namespace.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        ''' <summary>
        ''' The HelpKeyword attribute maps IDE help on this property to the My.Settings topic. Being
        ''' Friend, the property is reachable only from within this assembly.
        ''' </summary>
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.BRIVORIO.Controls.My.MySettings
            Get
                ' This and MySettings.Default return the same shared instance, so a change made
                ' through one is seen through the other.
                Return Global.BRIVORIO.Controls.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
