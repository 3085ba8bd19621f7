Imports System.Net.Sockets
Imports System.ComponentModel

''' <summary>
''' Named AnchorStyles presets so a form can set a control's Anchor in one word. These are shared
''' mutable fields, not constants, so assigning to one changes the value for every control anchored
''' with it afterwards.
''' </summary>
Module AnchStyles
    ''' <summary>
    ''' Anchoring to all four edges holds every edge at a fixed distance from the matching edge of
    ''' the container. The control therefore grows and shrinks in both width and height when the
    ''' container is resized.
    ''' </summary>
    Friend TopBottomLeftRight As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
    ''' <summary>
    ''' Top, Left and Right together keep the top fixed and stretch the width with the container,
    ''' while the height stays as designed. A 300-pixel-wide box in a form widened by 100 pixels
    ''' becomes 400 pixels wide.
    ''' </summary>
    Friend TopLeftRight As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
    ''' <summary>
    ''' Top Or Left is the default Anchor value in WinForms. Assigning it leaves the control where
    ''' it was laid out when the container resizes.
    ''' </summary>
    Friend TopLeft As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
    ''' <summary>
    ''' The control keeps its size and its distance from the top and right edges, so widening the
    ''' container by 50 pixels moves it 50 pixels to the right.
    ''' </summary>
    Friend TopRight As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Right
    ''' <summary>
    ''' This is the bottom counterpart of TopLeftRight. The width stretches and the control moves
    ''' down as the container grows taller, while its height stays the same.
    ''' </summary>
    Friend BottomLeftRight As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
    ''' <summary>
    ''' The control keeps its size and moves with the lower right corner. Growing the container by
    ''' 40 pixels wide and 30 pixels tall shifts it 40 pixels right and 30 pixels down.
    ''' </summary>
    Friend BottomRight As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Right
    ''' <summary>
    ''' The control keeps its left position and its size, and moves down with the bottom edge when
    ''' the container grows taller.
    ''' </summary>
    Friend BottomLeft As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Left
    ''' <summary>
    ''' Flag order inside an Or makes no difference, so Bottom listed first here still gives the
    ''' same value as Top Or Bottom Or Left.
    ''' </summary>
    Friend TopBottomLeft As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Left
    ''' <summary>
    ''' The height stretches with the container and the control moves sideways with the right edge,
    ''' so its width stays fixed.
    ''' </summary>
    Friend TopBottomRight As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Top Or AnchorStyles.Right
    ''' <summary>
    ''' The height stretches with the container. With neither Left nor Right set, the horizontal
    ''' position is tied to neither side edge.
    ''' </summary>
    Friend TopBottom As AnchorStyles = AnchorStyles.Bottom Or AnchorStyles.Top
    ''' <summary>
    ''' The width stretches with the container. With neither Top nor Bottom set, the vertical
    ''' position is tied to neither the top edge nor the bottom edge.
    ''' </summary>
    Friend LeftRight As AnchorStyles = AnchorStyles.Left Or AnchorStyles.Right
    ''' <summary>
    ''' A single flag: the control follows the right edge horizontally, and its vertical position is
    ''' tied to neither the top nor the bottom.
    ''' </summary>
    Friend aRight As AnchorStyles = AnchorStyles.Right
    ''' <summary>
    ''' A single flag: Left alone fixes the distance to the left edge and ties the vertical position
    ''' to neither the top nor the bottom.
    ''' </summary>
    Friend aLeft As AnchorStyles = AnchorStyles.Left
End Module

#Region "Menu Required Elements"
''' <summary>
''' Menu captions. Every property checks Booleans.FrboolIsDutchAD each time it is read and returns
''' Dutch when it is True, English otherwise. A caption already copied into a control keeps its old
''' language until it is read and assigned again.
''' </summary>
Module TextsMenu

#Region "Menu File"
    ''' <summary>
    ''' ProductName is read on every call, so the caption always shows the current product name. A
    ''' Nothing name leaves just "About " with a trailing space, because VB string concatenation
    ''' treats Nothing as an empty string.
    ''' </summary>
    ReadOnly Property strFrMenuAbout() As String
        Get

            If Booleans.FrboolIsDutchAD = True Then
                Return "Over " + ClassInstances.FSToolGeneral.ProductName
            Else
                Return "About " + ClassInstances.FSToolGeneral.ProductName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each caption depends on the flag at the moment it is read. Code that finds a menu item by
    ''' comparing its Text with one of these properties must therefore read it under the same
    ''' language that was active when the caption was assigned, or the comparison fails.
    ''' </summary>
    ReadOnly Property strFrMenuEditMode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "EditModus"
            Else
                Return "EditMode"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The Add, Delete, Edit, Copy and Paste help node captions keep the English words "Help Node"
    ''' in the Dutch texts too. Only the verb part is translated, for example "Voeg ... Toe" for
    ''' Add.
    ''' </summary>
    ReadOnly Property strFrMenuAddHelpNode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Help Node Toe"
            Else
                Return "Add Help Node"
            End If
        End Get
    End Property
    ''' <summary>
    ''' In Dutch this caption starts with "Verwijder", which is the same word that strFrMenuAddClear
    ''' returns on its own.
    ''' </summary>
    ReadOnly Property strFrMenuDeleteHelpNode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Verwijder Help Node"
            Else
                Return "Delete Help Node"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The Dutch text splits the verb around the object: "Pas" comes before "Help Node" and "Aan"
    ''' comes after it.
    ''' </summary>
    ReadOnly Property strFrMenuEditHelpNode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Pas Help Node Aan"
            Else
                Return "Edit Help Node"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Copy and Paste are fixed strings with no node name inserted, so the caption does not say
    ''' which node is involved.
    ''' </summary>
    ReadOnly Property strFrMenuCopyHelpNode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Kopieer Help Node"
            Else
                Return "Copy Help Node"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuPasteHelpNode() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Plak Help Node"
            Else
                Return "Paste Help Node"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Unlike strFrMenuAbout, this caption holds no product name, so it does not depend on
    ''' FSToolGeneral.
    ''' </summary>
    ReadOnly Property strFrMenuSaveHelpSettings() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bewaar Help Zettingen"
            Else
                Return "Save Help Settings"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuHelpTopics() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Help Onderwerpen"
            Else
                Return "Help Topics"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuLicensing() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Licenties"
            Else
                Return "Licensing"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The English "PreFile" becomes "PreBestand" in Dutch. A caller looking for a fixed word
    ''' inside this caption therefore finds it in one language only.
    ''' </summary>
    ReadOnly Property strFrMenuCreateLicenseFile() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Creeer Licentie PreBestand"
            Else
                Return "Create License PreFile"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuBuyLicense() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Koop Licentie"
            Else
                Return "Buy License"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both branches return "Home Page", so this caption reads the same whatever the flag holds. A
    ''' Dutch text can be placed in the first branch without changing any caller.
    ''' </summary>
    ReadOnly Property strFrMenuHomepage() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Home Page"
            Else
                Return "Home Page"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both branches return the same English text, so the flag has no effect on this caption.
    ''' </summary>
    ReadOnly Property strFrMenuWifiGroundRules() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Wifi Ground Rules"
            Else
                Return "Wifi Ground Rules"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The Install caption uses the singular "Licentie" and the View caption below uses the plural
    ''' "Licenties", following the English singular and plural.
    ''' </summary>
    ReadOnly Property strFrMenuInstallLicense() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Installeer Licentie"
            Else
                Return "Install License"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuViewLicenses() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bekijk Licenties"
            Else
                Return "View Licenses"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuOptions() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Opties"
            Else
                Return "Options"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuShow() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Toon"
            Else
                Return "Show"
            End If
        End Get
    End Property

    ''' <summary>
    ''' "Bitmap" is kept as an English word inside the Dutch caption.
    ''' </summary>
    ReadOnly Property strFrMenuSaveToBitmap() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bewaar naar Bitmap"
            Else
                Return "Save To Bitmap"
            End If
        End Get
    End Property
#End Region

#Region "Picture Box Right-Click"
    ''' <summary>
    ''' This caption and the next three (Maximize, Close and Print) return the same English word on
    ''' both branches. The picture box right-click menu built from them stays in English when the
    ''' flag is True.
    ''' </summary>
    ReadOnly Property strFrMenuMinimize() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Minimize"
            Else
                Return "Minimize"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuMaximize() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Maximize"
            Else
                Return "Maximize"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuClose() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Close"
            Else
                Return "Close"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuPrint() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Print"
            Else
                Return "Print"
            End If
        End Get
    End Property
#End Region


#Region "Map Creator"

    ''' <summary>
    ''' Undo and Redo are read as a pair. Translating one without the other leaves that part of the
    ''' menu in mixed languages.
    ''' </summary>
    ReadOnly Property strFrMenuUndo() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Ondoe"
            Else
                Return "Undo"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuRedo() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Herdoe"
            Else
                Return "Redo"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuLine() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Lijn"
            Else
                Return "Line"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuRename() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Hernoem"
            Else
                Return "Rename"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuFind() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Zoek"
            Else
                Return "Find"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns just the shape name, with no verb such as Draw, in both languages.
    ''' </summary>
    ReadOnly Property strFrMenuRectangle() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Vierkant"
            Else
                Return "Rectangle"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both languages name a half circle and put the side last ("Rechts" or "Right"). The caption
    ''' text does not contain the HalfMoon wording of the property name.
    ''' </summary>
    ReadOnly Property strFrMenuRightHalfMoon() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Halve Cirkel Rechts"
            Else
                Return "Half Circle Right"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Counterpart of strFrMenuRightHalfMoon, with "Links" or "Left" as the side.
    ''' </summary>
    ReadOnly Property strFrMenuLeftHalfMoon() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Halve Cirkel Links"
            Else
                Return "Half Circle Left"
            End If
        End Get
    End Property

#End Region


#Region "General Menu Variables"
    ReadOnly Property strFrMenuView() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bekijken"
            Else
                Return "View"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuSettings() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Instellingen"
            Else
                Return "Settings"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Up and Down return English on both branches, like the picture box captions.
    ''' </summary>
    ReadOnly Property strFrMenuUp() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Up"
            Else
                Return "Up"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuDown() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Down"
            Else
                Return "Down"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the same two strings as InterfaceTexts.strFrInterfaceRefresh. The two are separate
    ''' properties, so changing the text in one leaves the other unchanged.
    ''' </summary>
    ReadOnly Property strFrMenuRefresh() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Ververs"
            Else
                Return "Refresh"
            End If
        End Get
    End Property
#End Region


#Region "View Menu"

    ''' <summary>
    ''' The slash is part of the caption in both languages, so one menu item carries both actions.
    ''' </summary>
    ReadOnly Property strFrMenuAddRemoveColumns() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Toe/Verwijder Kolommen"
            Else
                Return "Add/Remove Columns"
            End If
        End Get
    End Property

#End Region
#Region "Help Menu"
    ''' <summary>
    ''' Both branches return "Help", so the Help menu title does not change with the flag.
    ''' </summary>
    ReadOnly Property strFrMenuHelp() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Help"
            Else
                Return "Help"
            End If
        End Get
    End Property
#End Region

#Region "Right Click Variables"

    ''' <summary>
    ''' This is the only caption in this module that mentions credentials. The privilege error text
    ''' in InterfaceTexts tells users that policies and websites cannot be created with such
    ''' alternative credentials.
    ''' </summary>
    ReadOnly Property strFrMenuEnterAlternateCredentials() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voer Alternatieve Credenties in"
            Else
                Return "Enter Alternative Credentials"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Show Days and Show Hours are separate captions, so a menu offering both reads each one on
    ''' its own.
    ''' </summary>
    ReadOnly Property strFrMenuShowDays() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Toon Dagen"
            Else
                Return "Show Days"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuShowHours() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Toon Uren"
            Else
                Return "Show Hours"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both branches return "Update Files", and strFrMenuEnterConvertFiles below does the same with
    ''' "Convert Files". The word "Enter" in both property names appears in neither caption.
    ''' </summary>
    ReadOnly Property strFrMenuEnterUpdateFiles() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Update Files"
            Else
                Return "Update Files"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuEnterConvertFiles() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Convert Files"
            Else
                Return "Convert Files"
            End If
        End Get
    End Property
    ReadOnly Property strFrMenuChangeDomain() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Verander Domein"
            Else
                Return "Change Domain"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The bulk-add captions for Organizations, Countries, Cities, Buildings, Floors, Rooms and
    ''' Workplaces share one pattern: English "Add X in Bulk" and Dutch "Voeg X in Bulk toe". X is
    ''' the plural of the matching MapTypes name, so "Kamer" gives "Kamers".
    ''' </summary>
    ReadOnly Property strFrMenuAddOrganizationsinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Organisaties in Bulk toe"
            Else
                Return "Add Organizations in Bulk"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddCountriesinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Landen in Bulk toe"
            Else
                Return "Add Countries in Bulk"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddCitiesinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Steden in Bulk toe"
            Else
                Return "Add Cities in Bulk"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddBuildingsinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Gebouwen in Bulk toe"
            Else
                Return "Add Buildings in Bulk"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddFloorsinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Verdiepingen in Bulk toe"
            Else
                Return "Add Floors in Bulk"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddRoomsinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Kamers in Bulk toe"
            Else
                Return "Add Rooms in Bulk"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reuses "Toon", the Dutch word that strFrMenuShow returns, at the start of the caption.
    ''' </summary>
    ReadOnly Property strFrMenuViewInLivePane() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Toon In Live Paneel"
            Else
                Return "View In Live Pane"
            End If
        End Get
    End Property

    ReadOnly Property strFrMenuAddWorkplacesinBulk() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Voeg Werkplekken in Bulk toe"
            Else
                Return "Add Workplaces in Bulk"
            End If
        End Get
    End Property
    ''' <summary>
    ''' In Dutch this returns "Verwijder", the same verb that opens the Delete Help Node caption,
    ''' while English tells Clear and Delete apart.
    ''' </summary>
    ReadOnly Property strFrMenuAddClear() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Verwijder"
            Else
                Return "Clear"
            End If
        End Get
    End Property
#End Region
End Module
#End Region

#Region "Interface Texts"
''' <summary>
''' General interface texts such as dialog messages, labels and button captions. The same rule
''' applies: the Dutch text when FrboolIsDutchAD is True, otherwise English, checked on each read.
''' </summary>
Module InterfaceTexts

    ''' <summary>
    ''' This is the noun form. strFrInterfaceEvaluate returns the verb used on the button.
    ''' </summary>
    ReadOnly Property strFrInterfaceEvaluation() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Evaluatie"
            Else
                Return "Evaluation"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The English text is longer than the Dutch one and adds that the tool may be given to anyone.
    ''' A label sized for one language may need more room for the other.
    ''' </summary>
    ReadOnly Property strFrInterfaceThisisaFreewareTool() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Dit is een gratis tool. U kunt het kosteloos gebruiken en verspreiden."
            Else
                Return "This is a free tool. You can use it free of charge, and distribute it to anyone you want to."
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the same strings as TextsMenu.strFrMenuAbout, built the same way from ProductName.
    ''' The two are separate, so a change to one must be repeated in the other to keep the About
    ''' menu item and the About dialog matching.
    ''' </summary>
    ReadOnly Property strFrInterfaceAboutTool() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Over " + ClassInstances.FSToolGeneral.ProductName
            Else
                Return "About " + ClassInstances.FSToolGeneral.ProductName
            End If
        End Get
    End Property
    ''' <summary>
    ''' ReleaseDate is appended exactly as FSToolGeneral supplies it, with no formatting done here.
    ''' </summary>
    ReadOnly Property strFrInterfacereleasedate() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Publicatie Datum: " + ClassInstances.FSToolGeneral.ReleaseDate
            Else
                Return "Release Date: " + ClassInstances.FSToolGeneral.ReleaseDate
            End If
        End Get
    End Property

    ''' <summary>
    ''' The product name comes first in both languages. With a Nothing product name, the result
    ''' starts with " is", leading space included.
    ''' </summary>
    ReadOnly Property strFrInterfaceisaproductofMitaBex() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return ClassInstances.FSToolGeneral.ProductName + " is een produkt van MitaBex, een bedrijf gestart en gevestigd in Nederland."
            Else
                Return ClassInstances.FSToolGeneral.ProductName + " is a product of MitaBex, a company founded and based in The Netherlands."
            End If
        End Get
    End Property

    ''' <summary>
    ''' The trailing space lets the caller append an object type directly. For example, "New " +
    ''' "Room" gives "New Room".
    ''' </summary>
    ReadOnly Property strFrInterfaceNewSpace() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Nieuw "
            Else
                Return "New "
            End If
        End Get
    End Property
    ''' <summary>
    ''' Plural form. strText1 is placed in front unchanged, so the caller formats the count, e.g.
    ''' "12" gives "12 objects" or "12 objecten". The caller also chooses this or
    ''' strFrInterfaceCountObject depending on the count.
    ''' </summary>
    ReadOnly Property strFrInterfaceCountObjects(ByVal strText1 As String) As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return strText1 + " objecten"
            Else
                Return strText1 + " objects"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Singular form, e.g. "1" gives "1 object". The Dutch singular is the same word, so both
    ''' branches return the same suffix.
    ''' </summary>
    ReadOnly Property strFrInterfaceCountObject(ByVal strText1 As String) As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return strText1 + " object"
            Else
                Return strText1 + " object"
            End If
        End Get
    End Property


#Region "Powershell Variables"
    ''' <summary>
    ''' Both branches return the same English paragraph. It quotes the button name 'Evaluate', which
    ''' matches strFrInterfaceEvaluate while the flag is False, so a change to that button caption
    ''' has to be carried into this text as well.
    ''' </summary>
    ReadOnly Property strFrInterfaceCollectSnapshotsDescription() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Here's a snapshot of all the wireless access points (routers) around you. Move as close to your WiFi Access Point as possible, and refresh the snapshot. You can use this snapshot to find out on what channel your own access point will have the least amount of interference from the other access points around you. Pick your own access point from the list, then press 'Evaluate'."
            Else
                Return "Here's a snapshot of all the wireless access points (routers) around you. Move as close to your WiFi Access Point as possible, and refresh the snapshot. You can use this snapshot to find out on what channel your own access point will have the least amount of interference from the other access points around you. Pick your own access point from the list, then press 'Evaluate'."
            End If
        End Get
    End Property
    ReadOnly Property strFrInterfaceTakeWirelessAccessPointsSnapshot() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Neem een Wireless Access Points Snapshot"
            Else
                Return "Take a Wireless Access Points Snapshot"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The message states that scanning cannot run without an active wireless interface. It carries
    ''' no detail about which adapters were found.
    ''' </summary>
    ReadOnly Property strFrInterfaceNoWirelessInterface() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Uw computer heeft geen actieve draadloze interface, dus u kunt uw omgeving niet op draadloze access points scannen!"
            Else
                Return "Your computer does not have an active wireless interface, so your surroundings cannot be scanned for wireless access points!"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both branches return English. The 2.4 GHz limit is stated only in the text; nothing in this
    ''' property checks a channel or a frequency.
    ''' </summary>
    ReadOnly Property strFrInterfaceOnlyTwoGig() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "You can only evaluate WiFi Access points that work on the 2.4 GHZ band with this tool!"
            Else
                Return "You can only evaluate WiFi Access points that work on the 2.4 GHZ band with this tool!"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the same texts as TextsMenu.strFrMenuRefresh. The two are separate properties, so
    ''' both have to be kept in step by hand.
    ''' </summary>
    ReadOnly Property strFrInterfaceRefresh() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Ververs"
            Else
                Return "Refresh"
            End If
        End Get
    End Property

    ReadOnly Property strFrInterfaceSaveSnapshot() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bewaar Snapshot"
            Else
                Return "Save Snapshot"
            End If
        End Get
    End Property


    ''' <summary>
    ''' "Evalueer" is the Dutch verb on the button, while strFrInterfaceEvaluation returns the noun
    ''' "Evaluatie".
    ''' </summary>
    ReadOnly Property strFrInterfaceEvaluate() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Evalueer"
            Else
                Return "Evaluate"
            End If
        End Get
    End Property

    ReadOnly Property strFrInterfaceDescription() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Beschrijving"
            Else
                Return "Description"
            End If
        End Get
    End Property

    ''' <summary>
    ''' "Cancel" is returned on both branches, so the button reads the same in either language.
    ''' </summary>
    ReadOnly Property strFrInterfaceCancel() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Cancel"
            Else
                Return "Cancel"
            End If
        End Get
    End Property

#End Region

    ReadOnly Property strFrInterfaceMoreInformation() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Meer informatie"
            Else
                Return "More information"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Each vbCrLf + vbCrLf pair leaves a blank line between the paragraphs when the text is shown
    ''' in a message box.
    ''' </summary>
    ReadOnly Property strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                ' The message refers to a support link below it, so it expects the dialog that
                ' shows it to offer one, for instance a button captioned by strFrInterfaceSupport.
                Return "U heeft niet voldoende rechten om deze bewerking uit te voeren!" + vbCrLf + vbCrLf + "Als u een Policy probeert aan te maken en zelfs alternatieve credenties heeft ingevoerd: policies kunnen niet met alternatieve credentials worden aangemaakt. Herstart de console via 'Run As' met credentials waarmee u wel policies in uw Active Directory kunt aanmaken. Als u dan nog steeds geen policy aan kunt maken, bezoek dan onze website via onderstaande support link, omdat u dan eerst lokaal een windows onderdeel moet installeren." + vbCrLf + vbCrLf + "Als u een Website probeert aan te maken en zelfs alternatieve credenties heeft ingevoerd: websites kunnen niet met alternatieve credentials worden aangemaakt. Herstart de console via 'Run As' met remote server local admin rechten. Als u dan nog steeds geen website kunt creeren, bezoek dan onze webist via de support link hier beneden. Daar vindt u instructies over hoe u de website handmatig kunt installeren."
            Else
                Return "You do not have sufficient priviliges to perform this operation!" + vbCrLf + vbCrLf + "If you are getting this message while trying to create a policy, even after having entered alternative credentials: policies cannot be created with alternative credentials. Restart this console via 'Run As' with credentials that do allow you to create policies in your Active Directory. If you can still not create a policy, visit our website via the support link below, because you first have to install a windows element locally." + vbCrLf + vbCrLf + "If you are getting this message while trying to create a Website, even after having entered alternative credentials: websites cannot be created with alternative credentials. Restart this console via 'Run As' with remote server local admin rights. If you still cannot create a website, please visit our website via the support link below, where you'll find instructions on how to install the website manually."
            End If
        End Get
    End Property
    ''' <summary>
    ''' This and the next fixed error texts carry no detail from the failing call. A caller that
    ''' wants the underlying reason must add it, for example through strFrIntererrorinmethodRDP.
    ''' </summary>
    ReadOnly Property strFrInterfaceTheServerIsUnwillingToProcessTheRequest() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "De server weigert om deze bewerking uit te voeren!"
            Else
                Return "The server is unwilling to process the request!"
            End If
        End Get
    End Property
    ReadOnly Property strFrInterfaceThisoperationcannotbeperformedonbuiltinaccounts() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Deze bewerking kan niet worden uitgevoerd op ingebouwde accounts!"
            Else
                Return "This operation cannot be performed on built-in accounts!"
            End If
        End Get
    End Property

    ReadOnly Property strFrInterfaceTheDomainControllerofyourdomainisnotoperational() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "De domein controller van uw domein is niet operationeel!"
            Else
                Return "The Domain Controller of your domain is not operational!"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The text blames the account that started the application, not the whole machine, so it suits
    ''' a check made in the current user's context.
    ''' </summary>
    ReadOnly Property strFrInterfaceNoPrintersareinstalled() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Er zijn geen printers geinstalleerd voor de account waaronder u deze applicatie hebt opgestart!"
            Else
                Return "No printers are installed for the account under which you started this application!"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The leading space lets this be appended straight after another text, such as a product name,
    ''' to form a title without adding a separator. Removing it joins the words together.
    ''' </summary>
    ReadOnly Property strFrInterfaceInformation() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return " Informatie"
            Else
                Return " Information"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Leading space for the same reason as strFrInterfaceInformation.
    ''' </summary>
    ReadOnly Property strFrInterfaceError() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return " Fout"
            Else
                Return " Error"
            End If
        End Get
    End Property

End Module
#End Region

#Region "InterfaceControlTexts"
''' <summary>
''' These texts ignore the language flag and are always returned in English.
''' </summary>
Module InterfaceControlTexts

    ''' <summary>
    ''' Builds an error line from the local computer name and three caller texts. With method
    ''' "Load", strText2 "Access denied" and strText3 "x", the result is "ERROR in Console on
    ''' '&lt;ComputerName&gt;' in method Load: Access denied" followed by strFrCharSpace and then
    ''' "x". A Nothing argument adds nothing to the line.
    ''' </summary>
    Public ReadOnly Property strFrIntererrorinmethodRDP(ByVal strText1 As String, ByVal strText2 As String, ByVal strText3 As String) As String
        Get
            Return "ERROR in Console on '" + ClassInstances.FSMustHave.ComputerName + "' in method " + strText1 + ": " + strText2 + SymbolsCharacter.strFrCharSpace + strText3
        End Get
    End Property
    ''' <summary>
    ''' Support and Ok are single English words with no language branch, so they read the same
    ''' whether or not the flag is set.
    ''' </summary>
    ReadOnly Property strFrInterfaceSupport() As String
        Get
            Return "Support"
        End Get
    End Property
    ReadOnly Property strFrInterfaceOk() As String
        Get
            Return "Ok"
        End Get
    End Property
End Module
#End Region

''' <summary>
''' Column header and field labels for the access point list. They follow the language flag on each
''' read like the other text modules.
''' </summary>
Module TextsAccessPointIdentifiers

    ''' <summary>
    ''' strFrMacAddress and strFrLineOfSightMacAddress return identical texts. Two columns labelled
    ''' with them show the same header and cannot be told apart by the header alone.
    ''' </summary>
    Public ReadOnly Property strFrMacAddress() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Mac Adres"
            Else
                Return "Mac Address"
            End If
        End Get
    End Property
    Public ReadOnly Property strFrLineOfSightMacAddress() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Mac Adres"
            Else
                Return "Mac Address"
            End If
        End Get
    End Property

    ''' <summary>
    ''' SSID stays as the acronym in both languages.
    ''' </summary>
    Public ReadOnly Property strFrSSID() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "SSID"
            Else
                Return "SSID"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Signal and RSSI are separate headers whose names line up with the Signals and RSSIs lists on
    ''' AddAccessPoint.
    ''' </summary>
    Public ReadOnly Property strFrSignal() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Signaal"
            Else
                Return "Signal"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrAuthentication() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Authenticatie"
            Else
                Return "Authentication"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrEncryption() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Encryptie"
            Else
                Return "Encryption"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrNetworkType() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Netwerk Type"
            Else
                Return "Network Type"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrRadiotype() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Radio Type"
            Else
                Return "Radio Type"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The spelled-out name is returned in English on both branches, so this header does not follow
    ''' the flag.
    ''' </summary>
    Public ReadOnly Property strFrRSSI() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Received Signal Strength Indicator"
            Else
                Return "Received Signal Strength Indicator"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The header states meters, so values shown beneath it are expected in meters.
    ''' </summary>
    Public ReadOnly Property strFrDistanceInMeters() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Line of Sight Afstand in Meters"
            Else
                Return "Line of Sight Distance in Meters"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrNumberOfPolls() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Aantal Polls"
            Else
                Return "Number Of Polls"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns English on both branches.
    ''' </summary>
    Public ReadOnly Property strFrTransmitPower() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Transmit Power"
            Else
                Return "Transmit Power"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The header states megahertz, which pairs with the Integer BandWidth field on AddAccessPoint.
    ''' Dutch writes the unit as "Mhz" and English as "MHz".
    ''' </summary>
    Public ReadOnly Property strFrBandWidth() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Bandbreedte in Mhz"
            Else
                Return "Band Width in MHz"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Channel, Basic Rates and Other Rates each return the same English text on both branches.
    ''' </summary>
    Public ReadOnly Property strFrChannel() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Channel"
            Else
                Return "Channel"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrBasicrates() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Basic Rates"
            Else
                Return "Basic Rates"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrOtherrates() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Other Rates"
            Else
                Return "Other Rates"
            End If
        End Get
    End Property

End Module
''' <summary>
''' Display names for the map object types, chosen by the same language flag.
''' </summary>
Module MapTypes
    ''' <summary>
    ''' The types run from World down through Organization, Country, City, Building, Floor and Room
    ''' to Workplace, followed by Computer, Access Point and Snapshot. The bulk-add captions in
    ''' TextsMenu cover the levels from Organization to Workplace.
    ''' </summary>
    Public ReadOnly Property strFrPopularObjTypeWorld() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Wereld"
            Else
                Return "World"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeOrganization() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Organisatie"
            Else
                Return "Organization"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeCountry() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Land"
            Else
                Return "Country"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeCity() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Stad"
            Else
                Return "City"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeBuilding() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Gebouw"
            Else
                Return "Building"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeFloor() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Verdieping"
            Else
                Return "Floor"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeRoom() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Kamer"
            Else
                Return "Room"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeWorkplace() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Werkplek"
            Else
                Return "Workplace"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The property name says Desktop, while both branches return "Computer".
    ''' </summary>
    Public ReadOnly Property strFrPopularObjTypeDesktop() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Computer"
            Else
                Return "Computer"
            End If
        End Get
    End Property

    ''' <summary>
    ''' "Access Point" and, below, "Snapshot" are returned in English on both branches.
    ''' </summary>
    Public ReadOnly Property strFrPopularObjTypeAccessPoint() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Access Point"
            Else
                Return "Access Point"
            End If
        End Get
    End Property

    Public ReadOnly Property strFrPopularObjTypeMapSnapshot() As String
        Get
            If Booleans.FrboolIsDutchAD = True Then
                Return "Snapshot"
            Else
                Return "Snapshot"
            End If
        End Get
    End Property

End Module

''' <summary>
''' Version record. Because it is marked Serializable, the field names and types form part of the
''' serialized data. Renaming, retyping or removing a field can stop previously saved data from
''' loading.
''' </summary>
<Serializable()>
Public Class AddVersion
    ''' <summary>
    ''' These are public fields rather than properties. Formatters that serialize fields save each
    ''' of them directly, so every one is part of the stored form.
    ''' </summary>
    Public Maj As Integer
    Public MajRev As Integer
    Public Min As Integer
    Public MinRev As Integer
    Public Rev As Integer
    ''' <summary>
    ''' Not set by the constructor, so it stays 0 until a caller assigns it.
    ''' </summary>
    Public Build As Integer

    ''' <summary>
    ''' The parameters are positional and run Major, MajorRevision, Minor, MinorRevision, Revision.
    ''' This order differs from System.Version, so callers must keep to this order.
    ''' </summary>
    Public Sub New(ByVal sMajor As Integer, ByVal sMajorRevision As Integer, ByVal sMinor As Integer, ByVal sMinorRevision As Integer, ByVal sRevision As Integer)
        ' The arguments map by position. New(2, 1, 5, 0, 3) sets Maj to 2, MajRev to 1, Min to 5,
        ' MinRev to 0 and Rev to 3, and leaves Build at 0.
        Maj = sMajor
        MajRev = sMajorRevision
        Min = sMinor
        MinRev = sMinorRevision
        Rev = sRevision
    End Sub
End Class

''' <summary>
''' Adapter record stored on each access point. It must stay Serializable, because AddAccessPoint
''' holds one and serializing an access point also serializes this object.
''' </summary>
<Serializable()>
Public Class AddInterfaceEntry
    ''' <summary>
    ''' Guid is a structure, so the value is copied into this field rather than shared with the
    ''' caller.
    ''' </summary>
    Public Guid As System.Guid
    ''' <summary>
    ''' State is a raw Integer. Nothing here maps its values to meanings, so readers must use the
    ''' same codes as whoever filled it in.
    ''' </summary>
    Public State As Integer
    ''' <summary>
    ''' Brackets are needed because Type is a reserved word in Visual Basic. Without them this field
    ''' declaration does not compile.
    ''' </summary>
    Public [Type] As String

    ''' <summary>
    ''' Stores the three values as given, with no checks, so sType may be Nothing.
    ''' </summary>
    Public Sub New(ByVal sGuid As Guid, ByVal sState As Integer, ByVal sType As String)
        Guid = sGuid
        State = sState
        [Type] = sType
    End Sub
End Class

''' <summary>
''' One scanned access point. It is Serializable, so every field type it holds, including
''' AddInterfaceEntry and the lists, must also be serializable, or serializing it throws.
''' </summary>
<Serializable()>
Public Class AddAccessPoint
    ''' <summary>
    ''' The constructor stores the caller's reference. Several access points can hold the same
    ''' AddInterfaceEntry, and a change to its fields shows in each of them.
    ''' </summary>
    Public Adapter As AddInterfaceEntry
    ''' <summary>
    ''' Signals and RSSIs keep the caller's list objects, not copies. Items the caller adds to those
    ''' lists later also appear here.
    ''' </summary>
    Public Signals As Generic.List(Of Integer)
    Public RSSIs As Generic.List(Of Integer)
    Public SSID As String
    Public Networktype As String
    Public Auth As String
    Public Encryption As String
    ''' <summary>
    ''' Mac is free text and no format is enforced. "AA:BB" and "aa-bb" compare as different
    ''' strings.
    ''' </summary>
    Public Mac As String
    Public Radiotype As String
    ''' <summary>
    ''' Channel is stored as text. Numeric comparisons need it parsed first, and a plain string sort
    ''' puts "11" before "2".
    ''' </summary>
    Public Channel As String
    ''' <summary>
    ''' BandWidth is numeric while Channel is text, so the two need different handling when sorting
    ''' or comparing.
    ''' </summary>
    Public BandWidth As Integer
    ''' <summary>
    ''' The flag shares its wording with the line-of-sight headers in TextsAccessPointIdentifiers.
    ''' </summary>
    Public IsLineOfSight As Boolean

    ''' <summary>
    ''' Values are stored as given, with no checks. Nothing for Adapter or either list is accepted,
    ''' so code reading these fields must handle Nothing itself.
    ''' </summary>
    Public Sub New(ByVal sAdapter As AddInterfaceEntry, ByVal sSignals As Generic.List(Of Integer), ByVal sRSSIs As Generic.List(Of Integer), ByVal sSSID As String, ByVal sNetworktype As String, ByVal sAuth As String, ByVal sEncryption As String, ByVal sMac As String, ByVal sRadiotype As String, ByVal sChannel As String, ByVal sBandWidth As Integer, ByVal sIsLineOfSight As Boolean)
        ' Each parameter fills the field of the same name without its leading s. Seven parameters
        ' in a row are Strings, ending with sChannel, so swapping two of them still compiles and
        ' silently puts values in the wrong fields.
        Adapter = sAdapter
        Signals = sSignals
        RSSIs = sRSSIs
        SSID = sSSID
        Networktype = sNetworktype
        Auth = sAuth
        Encryption = sEncryption
        Mac = sMac
        Radiotype = sRadiotype
        ' Channel keeps the caller's text unchanged. Passing "6" stores "6", with no parsing or
        ' range check.
        Channel = sChannel
        BandWidth = sBandWidth
        IsLineOfSight = sIsLineOfSight
    End Sub
End Class
