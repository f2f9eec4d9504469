' Keeps process-wide caches of users, zones, companies, readers and doors fetched through the API
' service, plus one shared image list of user pictures, so forms can show names and photos without
' repeating server calls. Single-id lookups check the matching hashtable first and fall back to
' one API fetch. Batch helpers gather the missing ids into one IN query to fill the tables before
' the per-item lookups run. The push handlers update the same cached objects in place, and the
' picture methods expect SetupSharedClientImageList to have created the image list, with each
' user's image stored under the user id as text.
Imports Ralvaria.Models

Public Class cSharedClientHelpers

    ''' <summary>
    ''' The values match the integer image type used by ConvertPictureDataToImage: 0 reads the full
    ''' picture bytes, 1 the thumbnail, and any other value the tiny image.
    ''' </summary>
    Public Enum IMAGE_TYPES
        PICTURE = 0
        THUMBNAIL = 1
        TINY = 2
    End Enum

    ''' <summary>
    ''' Keyed by user id; holds bitmap clones so callers can dispose the images they are given
    ''' without touching the cached copy.
    ''' </summary>
    Public Shared htUserPictures As New Hashtable
    ''' <summary>
    ''' Stays Nothing until SetupSharedClientImageList runs; FillImageListFromAPI quietly does
    ''' nothing while it is Nothing.
    ''' </summary>
    Public Shared sharedClientImageList As ImageList = Nothing

    Private Shared lstAllDoors As List(Of DoorData) = Nothing
    Private Shared lstAllZones As List(Of ZoneData) = Nothing
    Private Shared lstAllCompanies As List(Of CompanyData) = Nothing
    Private Shared lstAllReaders As List(Of ReaderData) = Nothing

    ''' <summary>
    ''' Id-to-object lookup tables shared by every caller in the process; the door table can also
    ''' hold Nothing for an id the server did not return.
    ''' </summary>
    Private Shared htCompanyLookup As New Hashtable
    Private Shared htDoorLookup As New Hashtable
    Private Shared htZoneLookup As New Hashtable
    Private Shared htReaderLookup As New Hashtable

    ''' <summary>
    ''' Cached users keyed by id; a value can be Nothing when a single-user fetch failed, so readers
    ''' must check before use.
    ''' </summary>
    Private Shared htUsers As New Hashtable

    ''' <summary>
    ''' Created only once: later calls are ignored, even with different settings, until
    ''' DisposeSharedClientImageList resets the field to Nothing.
    ''' </summary>
    Public Shared Sub SetupSharedClientImageList(settings As XPressEntry.cSettingsVariables)
        If sharedClientImageList Is Nothing Then
            sharedClientImageList = New ImageList
            sharedClientImageList.ColorDepth = ColorDepth.Depth32Bit
            sharedClientImageList.ImageSize = New Size(settings.TileImageSize.Width, settings.TileImageSize.Height)
            sharedClientImageList.TransparentColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Clearing the images before Dispose releases every cached bitmap, and resetting the field
    ''' lets a later setup build a fresh list at the current tile size.
    ''' </summary>
    Public Shared Sub DisposeSharedClientImageList()
        If Not (sharedClientImageList Is Nothing) Then
            sharedClientImageList.Images.Clear()
            sharedClientImageList.Dispose()
            sharedClientImageList = Nothing
        End If
    End Sub

    Public Shared Function GetImageList() As ImageList
        Return sharedClientImageList
    End Function

    ''' <summary>
    ''' Replaces the cached object of the matching type by id with no timestamp check, adding it if
    ''' it was not cached yet; objects of any other type are ignored.
    ''' </summary>
    Public Shared Sub DataObjectsChangedHandler(lst As List(Of BaseData))
        For Each bdo In lst
            If TypeOf bdo Is UserData Then
                htUsers(bdo.id) = bdo
            ElseIf TypeOf bdo Is CompanyData Then
                htCompanyLookup(bdo.id) = bdo
            ElseIf TypeOf bdo Is ReaderData Then
                htReaderLookup(bdo.id) = bdo
            ElseIf TypeOf bdo Is ZoneData Then
                htZoneLookup(bdo.id) = bdo
            ElseIf TypeOf bdo Is DoorData Then
                htDoorLookup(bdo.id) = bdo
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only users already in the cache are updated; activity for unknown users is dropped rather
    ''' than triggering a fetch.
    ''' </summary>
    Public Shared Sub ActivityCreatedHandler(lst As List(Of ActivityData))
        For Each ad In lst
            If htUsers.ContainsKey(ad.user_id) Then
                Dim ud As UserData = htUsers(ad.user_id)
                ' Only newer events move the user, so late or repeated activity cannot put someone
                ' back in an older zone. Equal timestamps are ignored, and users not yet cached
                ' (or cached as Nothing after a failed fetch) are skipped.
                If ud IsNot Nothing AndAlso ud.user_occupancy.current_zone_timestamp < ad.timestamp Then
                    ud.user_occupancy.current_zone_id = ad.zone_end_id
                    ud.user_occupancy.current_zone_timestamp = ad.timestamp
                    ud.user_occupancy.last_seen_timestamp = ad.timestamp
                    ud.user_occupancy.last_seen_reader_id = ad.reader_id
                    ud.user_occupancy.last_seen_reader_name = ad.reader_name

                    htUsers(ud.id) = ud
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the same forward-only timestamp rule as ActivityCreatedHandler, but copies the
    ''' last-seen time and reader from the message instead of reusing the event time.
    ''' </summary>
    Public Shared Sub UserZoneChangedHandler(lst As List(Of UserLastZoneData))
        For Each user In lst
            If htUsers.ContainsKey(user.id) Then
                Dim ud As UserData = htUsers(user.id)
                If ud IsNot Nothing AndAlso ud.user_occupancy.current_zone_timestamp < user.current_zone_timestamp Then
                    ud.user_occupancy.current_zone_id = user.current_zone_id
                    ud.user_occupancy.current_zone_timestamp = user.current_zone_timestamp
                    ud.user_occupancy.last_seen_timestamp = user.last_seen_timestamp
                    ud.user_occupancy.last_seen_reader_id = user.last_seen_reader_id
                    ud.user_occupancy.last_seen_reader_name = user.last_seen_reader_name

                    htUsers(ud.id) = ud
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the cached entry, even Nothing, whenever the id is already a key, so only the first
    ''' request for a user reaches the server.
    ''' </summary>
    Public Shared Function GetUserDataForMissingList(cXPEService As XPressEntry.IXPressEntryAPI, iUserID As Integer) As UserData
        If iUserID <= 0 Then
            Return Nothing
        Else
            ' first check to see if we already have it...
            If htUsers.ContainsKey(iUserID) Then
                Return htUsers(iUserID)
            Else
                Dim udFull As UserData = Nothing           ' gets assigned what comes back from the API (the shared list object)...
                ' no easy way to do this (because it depends on the user current and last seen timestamps)
                Try
                    If Not iUserID = -1 Then
                        ' This call passes an empty string as the error argument, so no error text
                        ' is kept; any exception is swallowed below and the user is cached as
                        ' Nothing.
                        udFull = cXPEService.GetDataObject(ApplicationDataTypes.UserData, iUserID, "")
                    End If

                    ' Fills the display fields from the zone, reader and company lookups, each of
                    ' which may add to its own cache or make its own server call.
                    If Not udFull Is Nothing Then
                        udFull.user_occupancy.current_zone = XPressEntryForms.cSharedClientHelpers.GetCurrentZoneFromID(cXPEService, udFull.current_zone_id)
                        udFull.user_occupancy.last_seen_reader_name = XPressEntryForms.cSharedClientHelpers.GetReaderNameFromID(cXPEService, udFull.last_seen_reader_id)
                        udFull.company_name = XPressEntryForms.cSharedClientHelpers.GetCompanyNameFromID(cXPEService, udFull.company_id)
                    End If
                Catch ex As Exception

                End Try

                ' store in the lookup table...
                XPressEntryForms.cSharedClientHelpers.htUsers(iUserID) = udFull
                ' send back the cached data...
                Return udFull
            End If
        End If
    End Function

    ' this is similar to above, except that it gets all the details for a list of users, not just one...
    ' used for the data travel reports when run asynchronously with a delay (to return the correct data) 
    ' i.e. dwell times 
    Public Shared Function GetUserDataFromListOfIDs(cXPEService As XPressEntry.IXPressEntryAPI, lsUserIDs As List(Of Integer), ByRef sErr As String) As Boolean
        ' Returns True when every id is already cached, or when the batch fetch succeeds; False
        ' when the server returns Nothing or throws, with sErr filled in the throwing case.
        Dim bRet As Boolean = True

        ' find out which ones we don't have yet...
        Dim lsNeeded As New List(Of Integer)
        ' Ids already present as keys, including ones cached as Nothing, are never requested
        ' again.
        For Each uID In lsUserIDs
            If Not htUsers.ContainsKey(uID) Then
                lsNeeded.Add(uID)
            End If
        Next

        If lsNeeded.Count > 0 Then
            ' create the "in" clause...
            Dim sIDList As String = ""
            For Each uID In lsNeeded
                sIDList &= uID & ","
            Next
            ' For example, needed ids 8 and 12 give "8,12," trimmed to "8,12", sent as users.id IN
            ' (8,12).
            sIDList = sIDList.TrimEnd(",")
            ' get them from the server in a single call...
            Dim lstBdosForTheseUsers As List(Of BaseData) = Nothing
            Try
                lstBdosForTheseUsers = cXPEService.FindDataObjects(ApplicationDataTypes.UserData, "users.id IN (" & sIDList & ") ", -1, -1, "", sErr)
                ' add them to the ht (and also assign a value for prettiness...)
                If Not lstBdosForTheseUsers Is Nothing Then
                    ' Each returned object is cast to UserData; ids the server does not return are
                    ' not cached, so a later call asks for them again.
                    For Each bd As Ralvaria.Models.UserData In lstBdosForTheseUsers
                        bd.user_occupancy.current_zone = XPressEntryForms.cSharedClientHelpers.GetCurrentZoneFromID(cXPEService, bd.current_zone_id)
                        bd.company_name = XPressEntryForms.cSharedClientHelpers.GetCompanyNameFromID(cXPEService, bd.company_id)
                        bd.user_occupancy.last_seen_reader_name = XPressEntryForms.cSharedClientHelpers.GetReaderNameFromID(cXPEService, bd.last_seen_reader_id)
                        htUsers(bd.id) = bd
                    Next
                Else
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
                sErr = Ralvaria.Utilities.modGeneral.GetExceptionText(ex, 25)
            End Try
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Fetches every distinct zone, company and reader id in one query per type before the per-user
    ''' loop, so the name lookups below hit the cache instead of making one server call per user.
    ''' </summary>
    Public Shared Sub UpdateUserInfo(cXPEService As XPressEntry.IXPressEntryAPI, lstUsers As List(Of UserData))
        ' add it to the shared client list (or update it if that user already exists)...

        Dim htLookupZoneIDs As New HashSet(Of Integer)
        Dim hsLookupCompanyIDs As New HashSet(Of Integer)
        Dim hsLookupReaderIDs As New HashSet(Of Integer)

        ' The hash sets drop duplicates, so ten users in the same zone add one zone id.
        For Each ud In lstUsers
            htLookupZoneIDs.Add(ud.current_zone_id)
            hsLookupCompanyIDs.Add(ud.company_id)
            hsLookupReaderIDs.Add(ud.last_seen_reader_id)
        Next

        FillSharedListFromHashSetofIDs(cXPEService, ApplicationDataTypes.ZoneData, htLookupZoneIDs, htZoneLookup)
        FillSharedListFromHashSetofIDs(cXPEService, ApplicationDataTypes.CompanyData, hsLookupCompanyIDs, htCompanyLookup)
        FillSharedListFromHashSetofIDs(cXPEService, ApplicationDataTypes.ReaderData, hsLookupReaderIDs, htReaderLookup)

        ' Each user replaces any cached entry with the same id, so these objects become the ones
        ' the push handlers update later.
        For Each ud As UserData In lstUsers
            ud.user_occupancy.current_zone = XPressEntryForms.cSharedClientHelpers.GetCurrentZoneFromID(cXPEService, ud.current_zone_id)
            ud.company_name = XPressEntryForms.cSharedClientHelpers.GetCompanyNameFromID(cXPEService, ud.company_id)
            ud.user_occupancy.last_seen_reader_name = XPressEntryForms.cSharedClientHelpers.GetReaderNameFromID(cXPEService, ud.last_seen_reader_id)

            htUsers(ud.id) = ud
        Next

    End Sub

    ''' <summary>
    ''' Returns the live table, not a copy; changes made by callers affect every other user of the
    ''' cache.
    ''' </summary>
    Public Shared Function GetUsersHT() As Hashtable
        Return htUsers
    End Function

    ' this is a more general filling routine for images...
    Public Shared Function FillImageListFromAPI(api As XPressEntry.IXPressEntryAPI, lstUserIDs As List(Of Integer), iImageType As Integer) As Boolean
        ' Returns True with no work when there is nothing to look up or no image list yet; False
        ' is returned only when GetPictures throws.
        If lstUserIDs Is Nothing OrElse lstUserIDs.Count = 0 OrElse sharedClientImageList Is Nothing Then
            Return True
        End If
        Dim lstPDs As List(Of PictureData) = Nothing
        Dim sErr As String = ""
        ' first build a list of the userids we don't have pics for yet...
        Dim lstSearchIDs As New List(Of Integer)
        ' Images are keyed by the user id as text, so users that already have an image are left
        ' out of the request.
        For Each i In lstUserIDs
            If Not sharedClientImageList.Images.ContainsKey(i.ToString) Then
                lstSearchIDs.Add(i)
            End If
        Next
        If lstSearchIDs.Count = 0 Then Return True
        Try
            ' The three flags are derived from one type value, so exactly one of picture,
            ' thumbnail or tiny is requested for a valid enum value.
            lstPDs = api.GetPictures(lstSearchIDs, Nothing, iImageType = cSharedClientHelpers.IMAGE_TYPES.PICTURE, iImageType = cSharedClientHelpers.IMAGE_TYPES.THUMBNAIL, iImageType = cSharedClientHelpers.IMAGE_TYPES.TINY, sErr)
        Catch ex As Exception
            Return False
        End Try
        If Not lstPDs Is Nothing Then
            For Each pic As PictureData In lstPDs
                ' A user can appear more than once in the returned list; only the first picture is
                ' added because the key is checked again.
                If Not sharedClientImageList.Images.ContainsKey(pic.user_id.ToString) Then
                    Dim i As Image = ConvertPictureDataToImage(pic, iImageType)
                    If Not i Is Nothing Then
                        Dim imgCentred As Image = CenterImageToImageListSize(i, sharedClientImageList)
                        sharedClientImageList.Images.Add(pic.user_id.ToString, imgCentred)
                    End If
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the image list index of the user's picture, or of the "Blank Face" image when no
    ''' picture could be loaded; the image list must already exist.
    ''' </summary>
    Public Shared Function FillImageListFromAPIForSingleUser(api As XPressEntry.IXPressEntryAPI, iUserID As Integer, iPictureID As Integer) As Integer
        Dim sErr As String = ""
        Dim sKey As String = iUserID
        If sharedClientImageList.Images.ContainsKey(sKey) Then
            Return sharedClientImageList.Images.IndexOfKey(sKey)
        Else
            ' Starts from the default key; AddKeyedImageToImageList rewrites it ByRef to the user
            ' id only when a picture is found, so the index lookup below uses whichever key was
            ' added.
            sKey = "Blank Face"
            AddKeyedImageToImageList(api, sKey, iUserID, iPictureID, sharedClientImageList, sErr)
            Return sharedClientImageList.Images.IndexOfKey(sKey)
        End If
    End Function

    ' NEW FUNCTION to get the picture: called "putting the picture in the imagelist" before...
    Private Shared Sub AddKeyedImageToImageList(api As XPressEntry.IXPressEntryAPI, ByRef sThisKey As String, iUserID As Integer, iPictureID As Integer, ByRef ils As ImageList, ByRef sErr As String)
        ' Any exception leaves sThisKey as "Blank Face" without adding that image, in which case
        ' IndexOfKey in the caller finds no match.
        Try
            ' added generic function...
            Dim pic As Image = GetPictureForUser(api, -1, iPictureID, IMAGE_TYPES.THUMBNAIL, sErr)
            ' User id -1 is passed on purpose, so GetPictureForUser skips its per-user cache and
            ' uses the picture id; a picture id of -1 then means no fetch and a Nothing result.
            If Not pic Is Nothing Then
                ' Stores a clone, so the centred copy added to the list and the cached picture do
                ' not share one bitmap.
                htUserPictures(iUserID) = pic.Clone
                sThisKey = iUserID.ToString
                ' need to centre the image...
                If Not ils.Images.ContainsKey(sThisKey) Then
                    Dim imgCentred As Image = CenterImageToImageListSize(pic, ils)
                    ils.Images.Add(sThisKey, imgCentred)
                End If
            Else                                                                    ' need a blank (or default image)
                ' The default image is added once under a shared key, so every user without a
                ' picture points at the same list entry.
                sThisKey = "Blank Face"
                ' check to see if we already have the default image
                If Not ils.Images.ContainsKey("Blank Face") Then
                    ils.Images.Add("Blank Face", My.Resources.blank_face)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picture id -1 with a real user id means look up the user's picture_id first; a user id of -1
    ''' skips the cache entirely. On a hit a clone of the cached bitmap is returned.
    ''' </summary>
    Public Shared Function GetPictureForUser(api As XPressEntry.IXPressEntryAPI, iUserID As Integer, iPictureID As Integer, iImageType As Integer, ByRef sErr As String) As Image
        Dim bmPic As Bitmap = Nothing
        If Not iUserID = -1 Then
            If htUserPictures.ContainsKey(iUserID) Then
                bmPic = htUserPictures(iUserID)
                If Not bmPic Is Nothing Then
                    Return bmPic.Clone
                End If
            End If
        End If
        ' otherwise we're going to have to get it from the database...
        Dim udFullUser As UserData = Nothing
        Dim pdThisPicture As PictureData = Nothing
        Dim useThisID As Integer = -1
        Try
            ' Example: user 42 and picture id -1 fetches user 42 and then that user's picture;
            ' picture id 7 fetches picture 7 directly whatever the user id.
            If iPictureID = -1 And Not iUserID = -1 Then
                udFullUser = api.GetDataObject(ApplicationDataTypes.UserData, iUserID, sErr)
                If Not udFullUser Is Nothing Then
                    useThisID = udFullUser.picture_id
                End If
            Else
                useThisID = iPictureID
            End If
            ' and get the picture...
            If Not useThisID = -1 Then pdThisPicture = api.GetDataObject(ApplicationDataTypes.PictureData, useThisID, sErr)
        Catch ex As Exception

        End Try
        ' Errors while fetching are swallowed, leaving the picture data Nothing, which
        ' ConvertPictureDataToImage turns into a Nothing result.
        bmPic = ConvertPictureDataToImage(pdThisPicture, iImageType)
        ' Both sides of And are evaluated, but this is harmless here because the second test does
        ' not touch bmPic.
        If Not bmPic Is Nothing And Not iUserID = -1 Then htUserPictures(iUserID) = bmPic.Clone
        Return bmPic
    End Function

    ''' <summary>
    ''' Returns Nothing when the data is Nothing or when the selected byte array is missing or
    ''' cannot be decoded as an image.
    ''' </summary>
    Private Shared Function ConvertPictureDataToImage(pd As PictureData, iImageType As Integer) As Image
        Dim imgRet As Image = Nothing
        If Not pd Is Nothing Then
            Try
                Dim pbStream As IO.MemoryStream = Nothing
                If iImageType = 0 Then
                    pbStream = New IO.MemoryStream(pd.picture)
                ElseIf iImageType = 1 Then
                    pbStream = New IO.MemoryStream(pd.thumbnail)
                Else
                    pbStream = New IO.MemoryStream(pd.tiny)
                End If
                ' The stream is left open, since a GDI+ bitmap built from a stream needs that
                ' stream for its lifetime.
                imgRet = New Bitmap(pbStream)
            Catch ex As Exception
                imgRet = Nothing
            End Try
        Else
            imgRet = Nothing
        End If
        Return imgRet
    End Function

    ' this also checks the size of the passed image and keeps the aspect ratio by cropping instead of stretching
    Private Shared Function CenterImageToImageListSize(img As Image, ils As ImageList) As Image

        ' Scales the image to fit inside the list size with its aspect ratio kept, then pads it
        ' with white and centres it on the shorter axis.
        Dim ptImage As Point = New Point
        ' Both ratios compare the image with the list size; the larger one decides the scale so
        ' that neither side overflows.
        Dim dImageRatio As Double = CDbl(img.Width) / CDbl(ils.ImageSize.Width)
        Dim dILSRatio As Double = CDbl(img.Height) / CDbl(ils.ImageSize.Height)
        Dim szNewImage As Size
        ' Example: a 200x100 image for a 50x50 list gives ratios 4 and 2, so it becomes 50x25
        ' drawn at Y 12; a 100x200 image gives 25x50 drawn at X 12.
        If dImageRatio > dILSRatio Then         ' scale from the width (can trim the height)
            szNewImage.Height = img.Height / dImageRatio
            szNewImage.Width = img.Width / dImageRatio
            ptImage.Y = CInt((ils.ImageSize.Height - szNewImage.Height) / 2)
        Else                                    ' scale from the height (can trim the width)
            szNewImage.Height = img.Height / dILSRatio
            szNewImage.Width = img.Width / dILSRatio
            ptImage.X = CInt((ils.ImageSize.Width - szNewImage.Width) / 2)
        End If

        ' The divided Double sizes are converted to whole pixels when stored in the Size.
        Dim bmReResized As New Bitmap(img, szNewImage)          ' if they said "kill the aspect ratio" then the directly resized values would be the way to go...
        Dim bmCentredToFit As New Bitmap(ils.ImageSize.Width, ils.ImageSize.Height)
        Dim g As Graphics = Graphics.FromImage(bmCentredToFit)
        ' The white fill shows as the bars on either side of an image whose shape differs from the
        ' list's.
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, ils.ImageSize.Width, ils.ImageSize.Height))
        g.DrawImage(bmReResized, ptImage)
        g.Dispose()
        bmReResized.Dispose()

        Return bmCentredToFit

    End Function

    ''' <summary>
    ''' Returns an empty string for non-positive ids, unknown zones or failed fetches; only
    ''' successful fetches are cached, so a missing zone is requested again on each call.
    ''' </summary>
    Public Shared Function GetCurrentZoneFromID(cXPEService As XPressEntry.IXPressEntryAPI, iZoneID As Integer) As String
        Dim sRet As String = ""
        Dim sErr As String = ""
        Dim zdRet As ZoneData = Nothing
        If iZoneID <= 0 Then
            Return ""
        End If
        If htZoneLookup.ContainsKey(iZoneID) Then
            zdRet = htZoneLookup(iZoneID)
        Else
            Try
                zdRet = cXPEService.GetDataObject(ApplicationDataTypes.ZoneData, iZoneID, sErr)
                If Not zdRet Is Nothing Then htZoneLookup(iZoneID) = zdRet
            Catch ex As Exception
                zdRet = Nothing
            End Try
        End If
        If Not zdRet Is Nothing Then sRet = zdRet.name
        Return sRet
    End Function

    ''' <summary>
    ''' Merges into the zone table without clearing it; if GetZones throws, the previous list is
    ''' kept, but a Nothing result replaces it.
    ''' </summary>
    Public Shared Sub FillZonesList(cXPEService As XPressEntry.IXPressEntryAPI)
        Dim sErr As String = ""
        Try
            lstAllZones = cXPEService.GetZones(sErr)
        Catch ex As Exception

        End Try
        If Not lstAllZones Is Nothing Then
            For Each zd In lstAllZones
                htZoneLookup(zd.id) = zd
            Next
        End If
    End Sub

    ' Added "bReload" so that you can force a re-query...
    Public Shared Function GetZonesList(cXPEService As XPressEntry.IXPressEntryAPI, Optional bReload As Boolean = False) As List(Of ZoneData)
        ' The list is loaded on first use or when bReload is True; if loading leaves it Nothing,
        ' the next call tries again.
        If lstAllZones Is Nothing Or bReload Then FillZonesList(cXPEService)
        Return lstAllZones
    End Function

    ''' <summary>
    ''' Fetches, in one server query, every positive id in the set that is not yet a key in the
    ''' given table, and stores the results by id.
    ''' </summary>
    Public Shared Sub FillSharedListFromHashSetofIDs(cXPEService As XPressEntry.IXPressEntryAPI, adt As ApplicationDataTypes, hsIDs As HashSet(Of Integer), htLookup As Hashtable)
        ' build a string of ids that we don't already have...
        Dim sIDList As New Text.StringBuilder
        sIDList.Append("(")
        For Each i As Integer In hsIDs
            ' Ids of zero or less are skipped, which also removes the 0 that users with no zone,
            ' company or reader add.
            If i > 0 AndAlso Not htLookup.ContainsKey(i) Then
                sIDList.Append(i.ToString & ",")
            End If
        Next
        ' this will need a trim and a close bracket...
        Dim sList As String = sIDList.ToString.TrimEnd(",") & ")"       ' i.e. need (1,2,3)
        ' With no ids the string is just "()", length 2, so no query is made; example: set {0, 5,
        ' 7} with 7 cached gives "(5)".
        If sList.Length > 2 Then                    ' i.e. need (1) etc.
            Dim sERR As String = ""
            ' Exceptions from this call are not caught here and propagate to the caller.
            Dim bdos As List(Of BaseData) = cXPEService.FindDataObjects(adt, " id in " & sList, -1, -1, "", sERR)
            If Not bdos Is Nothing Then
                For Each bdo In bdos
                    htLookup(bdo.id) = bdo
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same cache-then-fetch pattern as GetCurrentZoneFromID: empty string for non-positive,
    ''' unknown or failing ids, and only found companies are cached.
    ''' </summary>
    Public Shared Function GetCompanyNameFromID(cXPEService As XPressEntry.IXPressEntryAPI, iCompanyID As Integer) As String
        Dim sRet As String = ""
        Dim sErr As String = ""
        Dim compRet As CompanyData = Nothing
        If iCompanyID <= 0 Then
            Return ""
        End If
        If htCompanyLookup.ContainsKey(iCompanyID) Then
            compRet = htCompanyLookup(iCompanyID)
        Else
            Try
                compRet = cXPEService.GetDataObject(ApplicationDataTypes.CompanyData, iCompanyID, sErr)
                If Not compRet Is Nothing Then htCompanyLookup(iCompanyID) = compRet
            Catch ex As Exception
                compRet = Nothing
            End Try
        End If
        If Not compRet Is Nothing Then sRet = compRet.name
        Return sRet
    End Function

    Public Shared Sub FillCompaniesList(cXPEService As XPressEntry.IXPressEntryAPI)
        Dim sErr As String = ""
        Try
            lstAllCompanies = cXPEService.GetCompanies(sErr)
            ' The table is cleared only once a list has come back, so a failed call keeps the old
            ' entries; a successful one drops entries added by other paths.
            If Not lstAllCompanies Is Nothing Then
                ' then build a lookup table...
                htCompanyLookup.Clear()
                For Each comp In lstAllCompanies
                    htCompanyLookup(comp.id) = comp
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empty string for non-positive, unknown or failing ids; only readers that are found are
    ''' cached.
    ''' </summary>
    Public Shared Function GetReaderNameFromID(cXPEService As XPressEntry.IXPressEntryAPI, iReaderID As Integer) As String
        If iReaderID <= 0 Then
            Return ""
        End If
        Dim sRet As String = ""
        Dim sErr As String = ""
        Dim readerRet As ReaderData = Nothing
        If htReaderLookup.ContainsKey(iReaderID) Then
            readerRet = htReaderLookup(iReaderID)
        Else
            Try
                readerRet = cXPEService.GetDataObject(ApplicationDataTypes.ReaderData, iReaderID, sErr)
                If Not readerRet Is Nothing Then htReaderLookup(iReaderID) = readerRet
            Catch ex As Exception
                readerRet = Nothing
            End Try
        End If
        If Not readerRet Is Nothing Then sRet = readerRet.name
        Return sRet
    End Function

    Public Shared Sub FillReadersList(cXPEService As XPressEntry.IXPressEntryAPI)
        Dim sErr As String = ""
        Try
            lstAllReaders = cXPEService.GetAllReaders(sErr)
            ' Same refresh rule as FillCompaniesList: the reader table is rebuilt from scratch
            ' only when the server returns a list.
            If Not lstAllReaders Is Nothing Then
                ' then build a lookup table...
                htReaderLookup.Clear()
                For Each rd In lstAllReaders
                    htReaderLookup(rd.id) = rd
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when the call throws; the default reader id of -1 is passed straight to the
    ''' service.
    ''' </summary>
    Public Shared Function GetIDScanReaderCountTotal(cXPEService As XPressEntry.IXPressEntryAPI, Optional iReaderID As Integer = -1) As Integer
        Dim sErr As String = ""
        Dim iRet As Integer = 0
        Try
            iRet = cXPEService.GetIDScanReaderCount(sErr, iReaderID)
        Catch ex As Exception

        End Try
        Return iRet
    End Function

    ''' <summary>
    ''' Returns an empty string when the call throws; the error text filled by the service is not
    ''' returned.
    ''' </summary>
    Public Shared Function GetIDScanLicense(cXPEService As XPressEntry.IXPressEntryAPI) As String
        Dim sErr As String = ""
        Dim sRet As String = ""
        Try
            sRet = cXPEService.GetIDScanLicense(sErr)
        Catch ex As Exception

        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' Returns 0 when the call throws, which callers cannot tell apart from a real count of zero.
    ''' </summary>
    Public Shared Function GetIDScanLicenseCountTotal(cXPEService As XPressEntry.IXPressEntryAPI) As Integer
        Dim sErr As String = ""
        Dim iRet As Integer = 0
        Try
            iRet = cXPEService.GetIDScanLicenseCount(sErr)
        Catch ex As Exception

        End Try
        Return iRet
    End Function
    ' reader location
    Public Shared Function GetReaderLocationFromReaderID(cXPEService As XPressEntry.IXPressEntryAPI, iReaderID As Integer) As String
        Dim sRet As String = ""
        Dim sErr As String = ""
        ' A non-positive id returns Nothing, while a reader with no location record returns an
        ' empty string, so callers should handle both.
        If iReaderID <= 0 Then
            Return Nothing
        End If
        Dim rlRet As ReaderLocationData = Nothing
        Dim sWhere As String = " WHERE reader_id = " & iReaderID
        ' Not cached: every call queries the server, asking for at most one record and taking the
        ' first row returned.
        Dim lsRet As List(Of BaseData) = cXPEService.FindDataObjects(Ralvaria.Models.modXPEModelDataTypes.ApplicationDataTypes.ReaderLocationData, sWhere, 1, -1, "", sErr)
        If Not lsRet Is Nothing AndAlso lsRet.Count > 0 Then
            rlRet = lsRet.First
        End If

        If Not rlRet Is Nothing Then
            sRet = rlRet.location_lat_lng
        End If
        Return sRet

    End Function
    Public Shared Sub UpdateDoorRecord(door As DoorData)
        ' don't need any checking (re. created time etc.) FOR THE DOORS - they're a single source of data, so just use what we're given...
        If door.id > 0 Then
            ' Ids of zero or less are ignored, so an unsaved door never enters the lookup.
            htDoorLookup(door.id) = door
        End If
    End Sub

    ''' <summary>
    ''' Unlike the zone, company and reader lookups, a door the server does not return is cached as
    ''' Nothing, so later calls return an empty string without asking again.
    ''' </summary>
    Public Shared Function GetDoorNameFromID(cXPEService As XPressEntry.IXPressEntryAPI, iDoorID As Integer) As String
        Dim sRet As String = ""
        Dim sErr As String = ""
        Dim doorRet As DoorData = Nothing
        If iDoorID <= 0 Then
            Return ""
        End If
        If htDoorLookup.ContainsKey(iDoorID) Then
            doorRet = htDoorLookup(iDoorID)
        Else
            Try
                doorRet = cXPEService.GetDataObject(ApplicationDataTypes.DoorData, iDoorID, sErr)
                If Not doorRet Is Nothing Then
                    htDoorLookup(iDoorID) = doorRet
                Else
                    htDoorLookup(iDoorID) = Nothing
                End If
            Catch ex As Exception
                doorRet = Nothing
            End Try
        End If
        If Not doorRet Is Nothing Then sRet = doorRet.name
        Return sRet
    End Function

    Public Shared Sub FillDoorsList(cXPEService As XPressEntry.IXPressEntryAPI)
        Dim sErr As String = ""
        Dim bdoRet As List(Of BaseData) = Nothing
        Try
            ' also need to add an order by (name asc) - the drop downs were not ordered by name...
            bdoRet = cXPEService.FindDataObjects(ApplicationDataTypes.DoorData, "deleted_at IS NULL", -1, -1, "name asc", sErr)
        Catch ex As Exception

        End Try
        ' The existing list object is cleared and refilled rather than replaced, so callers
        ' holding it see the new name-ordered, non-deleted doors; on failure the old contents
        ' stay.
        If Not bdoRet Is Nothing Then
            If lstAllDoors Is Nothing Then lstAllDoors = New List(Of DoorData)
            lstAllDoors.Clear()
            For Each bd In bdoRet
                lstAllDoors.Add(bd)
                htDoorLookup(bd.id) = bd
            Next
        End If
    End Sub

    ' Added "bReload" so that you can force a re-query...
    Public Shared Function GetDoorsList(cXPEService As XPressEntry.IXPressEntryAPI, Optional bReload As Boolean = False) As List(Of DoorData)
        ' Loads on first use or when bReload is True; doors dropped by a reload stay in the id
        ' lookup because that table is never cleared.
        If lstAllDoors Is Nothing Or bReload Then FillDoorsList(cXPEService)
        Return lstAllDoors
    End Function

End Class
