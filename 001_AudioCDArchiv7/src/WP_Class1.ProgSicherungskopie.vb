' Copies a fixed set of program files from the application's install folder into a Backup folder
' under the common application-data area, storing each file under an identifier instead of its own
' name. ProgSicherungskopieErstellen builds the backup folder path and makes sure the folder
' exists. It then walks a list of "relative path|identifier" pairs and, for each source file that
' is present, replaces the matching backup file. Errors from creating the folder, deleting or
' copying are swallowed, so one failed file does not stop the others. Once the folder exists and
' the loop has run, it writes 0 to the BuildCache DWORD under the current user's key named by
' GB_Helper.RegCu.
Imports AudioDjStudio
Imports WMPLib
Imports System.IO

Partial Public Class WP_Class1

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its only visible effects are the files in the backup
    ''' folder and the one registry value written at the end, so a caller cannot tell from the call
    ''' itself whether any file was actually backed up.
    ''' </summary>
    Sub ProgSicherungskopieErstellen()

        ' The source root is the folder the running application was started from. Every relative
        ' path in the list below is resolved against it, so files installed elsewhere are never
        ' picked up.
        Dim sourcePath As String = My.Application.Info.DirectoryPath
        ' An empty directory path skips the whole method. Then no folder is created, no file is
        ' copied and the registry value is not written.
        If sourcePath <> "" Then
            ' The list entries are concatenated straight onto sourcePath with no separator. For
            ' example, "C:\Prog" and "bass.dll" would give "C:\Progbass.dll", so the trailing
            ' backslash is added once here when it is missing.
            If Right(sourcePath, 1) <> "\" Then sourcePath = sourcePath & "\"

            ' The identifiers are appended directly to oPath, which is why it ends in "\".
            ' "DordaVia\" is likewise appended with no separator, so the CommonAppData value must
            ' already end in one.
            Dim oPath As String = GB_Helper.Folders.Local_Machine.CommonAppData & "DordaVia\" & GB_Helper.GBFF.ErstellDateiname(GB_Helper.Product.Name, 30, False, False, False) & "\Backup\"
            ' CreateDirectory also builds any missing parent folders and does nothing if the
            ' folder already exists. Its exceptions are discarded, so the Exists check on the next
            ' line is what actually decides whether the backup goes ahead.
            Try : System.IO.Directory.CreateDirectory(oPath) : Catch ex As Exception : End Try
            ' If the folder could not be created, for example because access to the common data
            ' area is denied, the method ends silently. No copies are attempted and BuildCache
            ' keeps its old value.
            If System.IO.Directory.Exists(oPath) Then

                ' Each entry has the form "path relative to the install folder|identifier". Every
                ' entry must contain a "|", because the loop reads the second part
                ' unconditionally. The identifiers must also differ from one another: the backup
                ' folder is flat, so two entries with the same identifier would overwrite each
                ' other's copy.
                Dim List As New ArrayList
                ' Entries in this first block name files directly in the install folder. Their
                ' order does not matter, because each entry is handled on its own.
                List.Add("Acashell.dll|f3df0217-8fae-4651-8fd0-a5aed5465906")
                List.Add("AdjMmsEng.dll|a234eea7-ca73-43e4-8775-891cdf703caa")
                List.Add("AdjMmsEng64.dll|b005aa79-cb97-41c3-824f-425f22df7492")
                ' The application's own executable is backed up the same way as its libraries. It
                ' gets no special treatment in the loop.
                List.Add("Audio-CD-Archiv_v7.exe|d22f181e-5052-4699-8fd8-19fc3786cc5d")
                List.Add("AudioDjStudio.dll|89a94973-2f46-4ba4-8c4a-6bb191ae3874")
                List.Add("AudioGenie2.dll|5341ddee-a148-4ce5-adb8-b09aa678639a")
                List.Add("AudioSoundEditor.dll|e6debc01-2cf0-47d6-ba4d-5c8db782dfe0")
                List.Add("AudioSoundRecorder.dll|fc50a5f5-adcd-4339-ac65-16ff5a7dff2e")
                List.Add("bass.dll|04a01a2e-241e-402f-b0c0-5bee1e413165")
                List.Add("C1.C1Report.2.dll|34780eaa-1ee1-4b78-a90d-f732eca30c1d")
                List.Add("C1.Win.C1FlexGrid.2.dll|ec3717f5-aa08-4138-b22b-fdd33ced4929")
                List.Add("C1.Win.C1Report.2.dll|1f8537f9-3f11-43e9-aa30-68ec794b8db8")
                List.Add("CircleProgresswait.dll|64bba606-2d75-42fe-96e0-f79ef615bd88")
                List.Add("CleanUp.exe|96416ffe-05de-4c45-a09a-cfaeb2d2611f")
                List.Add("DevComponents.DotNetBar2.dll|40b91a78-c696-4a5b-9279-fbb0f6456e4b")
                List.Add("Interop.ADODB.dll|9face8d7-7e5b-43ab-88bd-f19139cbfbea")
                List.Add("Interop.CDO.dll|50935ff8-cd86-4010-83a0-71b6028a831d")
                List.Add("Interop.iTunesLib.dll|0bfc02cd-bbb9-4e27-995e-2f06e95a686a")
                List.Add("Interop.JRO.dll|6dbacac2-5a0b-4304-abba-99b00b914d74")
                List.Add("Interop.SQLDMO.dll|3ace4930-2b51-435c-99d5-ab7debc8b732")
                List.Add("Interop.WbemScripting.dll|86fad06c-8d27-4456-96ba-01bfe1e108af")
                List.Add("Interop.WMPLib.dll|91c13c56-8214-4533-8cf3-dbd6f7407d94")
                List.Add("Interop.WUApiLib.dll|8ca9f1d6-087e-45a1-aad0-d3bfecd46663")
                List.Add("iTunesLibraryEditor.dll|12e6faa0-954b-4b8f-b880-8b352d06e580")
                List.Add("Lang.mdb|f961e527-1b01-47e9-bb33-d2b3924edd11")
                List.Add("LeadCodecThunk.dll|a923892b-1cce-4712-b489-d6e4a06bd5d8")
                List.Add("Leadtools.Annotations.dll|390cb215-380c-41b7-aebe-8aa3de2f3c64")
                List.Add("Leadtools.Codecs.Abc.dll|46d01c77-e3d8-4e41-84ec-4122afe47da5")
                List.Add("Leadtools.Codecs.Abi.dll|7b093759-b150-4d8f-b190-90b332410cf8")
                List.Add("Leadtools.Codecs.Afp.dll|693a9388-8551-4830-8ce4-d3753b6870a2")
                List.Add("Leadtools.Codecs.Ani.dll|37333a0f-9da0-4d95-ada7-f71a24404e8e")
                List.Add("Leadtools.Codecs.Avi.dll|663bf72d-ad85-4e4e-8d3b-45ccba984ca0")
                List.Add("Leadtools.Codecs.Awd.dll|13a570f3-13ba-466d-b607-afe2ee3da625")
                List.Add("Leadtools.Codecs.Bmp.dll|58f16866-cb4e-40d0-b169-ab836ff91d49")
                List.Add("Leadtools.Codecs.Cal.dll|f81bfb3d-b4fe-4eee-b905-1e93a8dbae42")
                List.Add("Leadtools.Codecs.Cin.dll|60961815-7d22-4813-a95f-8b32ff8e5968")
                List.Add("Leadtools.Codecs.Clp.dll|9e14c97b-a385-4f8a-ad09-293fc9ffe11b")
                List.Add("Leadtools.Codecs.Cmp.dll|256494e8-5eb6-4555-b1fe-eecc14000981")
                List.Add("Leadtools.Codecs.Cmw.dll|545c3b06-ef12-41aa-b183-78fbae27cbb1")
                List.Add("Leadtools.Codecs.Crw.dll|9843a7d5-83a9-4311-9d71-34bf9f4233af")
                List.Add("Leadtools.Codecs.Cut.dll|49ef5b6f-a728-40f5-8697-1688188877ef")
                List.Add("Leadtools.Codecs.Dcr.dll|4cf1cdb6-02e8-4ef0-92a0-187720243448")
                List.Add("Leadtools.Codecs.Dcs.dll|5693a2ea-5e86-4cc9-858b-543ab2207d30")
                List.Add("Leadtools.Codecs.dll|5ac8d62f-b9dc-41bb-81eb-dc5288b14904")
                List.Add("Leadtools.Codecs.Ecw.dll|47919aed-6cfb-42d7-ba05-72f7f0d864bb")
                List.Add("Leadtools.Codecs.Eps.dll|a64b3675-ca89-4608-88bd-d465e21504b1")
                List.Add("Leadtools.Codecs.Fax.dll|73148f4a-712e-4a77-9a04-9db15c8d8ef1")
                List.Add("Leadtools.Codecs.Fit.dll|4a75b9f9-182b-4c7e-b112-68e4c0339cde")
                List.Add("Leadtools.Codecs.Flc.dll|8cc3cae6-1129-41d7-884d-6c478740d1f7")
                List.Add("Leadtools.Codecs.Fpx.dll|2b1016a4-c189-470c-a5f6-ec6d1c1ef932")
                List.Add("Leadtools.Codecs.Gif.dll|67c3dab8-d86b-4fdf-951c-5a157679b10f")
                List.Add("Leadtools.Codecs.Hdp.dll|6447a1ce-07d3-48b9-997d-a2c9fbaa695c")
                List.Add("Leadtools.Codecs.Ica.dll|06b00ff6-0330-4c79-b9d0-d77af3add31b")
                List.Add("Leadtools.Codecs.Iff.dll|b8316d36-15ff-407a-a280-fab598007c45")
                List.Add("Leadtools.Codecs.Img.dll|21259828-b92d-49da-905b-861ad8ee5bde")
                List.Add("Leadtools.Codecs.Itg.dll|f8058549-16ea-4bda-90cd-17831d1af440")
                List.Add("Leadtools.Codecs.J2k.dll|8deddfab-5b63-4660-87a0-687e02653a68")
                List.Add("Leadtools.Codecs.Jb2.dll|d1890fb9-d213-445c-9705-cda9772ce717")
                List.Add("Leadtools.Codecs.Jbg.dll|7104da23-7526-4211-a811-37cf68c41781")
                List.Add("Leadtools.Codecs.Kdc.dll|f14f56d1-2d6a-44ba-9b9a-81e3bd1e4300")
                List.Add("Leadtools.Codecs.Lma.dll|dbf88797-19c9-447c-b91c-1b947ecb2678")
                List.Add("Leadtools.Codecs.Lmb.dll|200d75de-83a3-4cdb-be5b-34e2e6664192")
                List.Add("Leadtools.Codecs.Mac.dll|a3173a6f-25ff-48bc-bb6e-57d13fa78daf")
                List.Add("Leadtools.Codecs.Mng.dll|11af59a1-6adb-483b-ac50-5491302e9884")
                List.Add("Leadtools.Codecs.Msp.dll|ce941615-e4f5-4fdb-a1b3-2d9014a21eb6")
                List.Add("Leadtools.Codecs.Pcd.dll|e00e006e-3349-4ce9-b3b4-ad56e3f58866")
                List.Add("Leadtools.Codecs.Pct.dll|63042eea-a157-4893-a909-c8178b807cfd")
                List.Add("Leadtools.Codecs.Pcx.dll|d2af3e71-96b7-4a2f-83b2-cae48064e673")
                List.Add("Leadtools.Codecs.Pdf.dll|01dd6440-56c8-4464-8af7-f335b6a0cb08")
                List.Add("Leadtools.Codecs.Png.dll|cdcec319-f93a-4c8d-aaa7-da947a3c2179")
                List.Add("Leadtools.Codecs.Pnm.dll|85e0daf6-d400-4781-960a-9fc43a301fc7")
                List.Add("Leadtools.Codecs.Psd.dll|4989840d-abb6-44e1-9c5c-ef1948b4202c")
                List.Add("Leadtools.Codecs.Ptk.dll|7e24f3d1-d751-43d9-ab5e-09d5812e7ab8")
                List.Add("Leadtools.Codecs.Ras.dll|e1de044c-f7c1-4207-8ef4-c24bf21722fe")
                List.Add("Leadtools.Codecs.Raw.dll|5a9c7564-d778-44ff-a48a-da4431ae9e01")
                List.Add("Leadtools.Codecs.Rtf.dll|4b88b511-ac72-4694-90b6-c3ab898498a4")
                List.Add("Leadtools.Codecs.Sct.dll|a26b083c-8dda-4616-8615-fc934723cd10")
                List.Add("Leadtools.Codecs.Sff.dll|caebf57d-b9bb-43fd-b680-6b6ed4b53a1c")
                List.Add("Leadtools.Codecs.Sgi.dll|1d0d8591-26b4-4535-95f8-a5904b307871")
                List.Add("Leadtools.Codecs.Smp.dll|8801fc52-6136-4512-aa4e-8a0f0553fee5")
                List.Add("Leadtools.Codecs.Snp.dll|a6eae0ec-46a0-4c8a-9e06-34c5e3626fe3")
                List.Add("Leadtools.Codecs.Tdb.dll|e24c1eb4-ebd2-47ed-bb59-2e388a9dd768")
                List.Add("Leadtools.Codecs.Tfx.dll|810286f1-52ad-46c2-97fa-a749cdc54979")
                List.Add("Leadtools.Codecs.Tga.dll|44a59823-5d5b-4a91-9579-d1ff90d529f4")
                List.Add("Leadtools.Codecs.Tif.dll|cd5acf65-987a-4889-b5f6-e879ea47fc67")
                List.Add("Leadtools.Codecs.Txt.dll|5fd14a8c-5e66-416b-b264-80ed542c60f1")
                List.Add("Leadtools.Codecs.Wfx.dll|ab59e728-48c7-4ecf-9ea2-ec8dd578dfc2")
                List.Add("Leadtools.Codecs.Wmf.dll|7fbb0965-7d51-4040-9ac8-c5823c10c1ce")
                List.Add("Leadtools.Codecs.Wmp.dll|a058581c-abb9-490e-8160-d72e88cfaf9e")
                List.Add("Leadtools.Codecs.Wmz.dll|0c5c5e89-e6af-44ef-a2c3-61d41c4f915a")
                List.Add("Leadtools.Codecs.Wpg.dll|b17cedf8-ed17-4dcb-8ff4-dce7d1c4e996")
                List.Add("Leadtools.Codecs.Xbm.dll|ac730373-ba3b-4ecd-ba8f-288a1d457730")
                List.Add("Leadtools.Codecs.Xls.dll|6443b617-2565-48b2-8947-fa1829bf9b99")
                List.Add("Leadtools.Codecs.Xpm.dll|acb2d67c-98dc-452e-b62a-d7e82f44203f")
                List.Add("Leadtools.Codecs.xps.dll|4ee6c8af-3665-4dd2-8030-ac67f1a9a8cf")
                List.Add("Leadtools.Codecs.Xwd.dll|640195d7-ff41-4055-a5d6-8747c7112239")
                List.Add("Leadtools.ColorConversion.dll|aec5b4e7-b261-40b8-a052-270f7c766011")
                List.Add("Leadtools.Compatibility.dll|b80d4550-d7d2-46ad-a307-317c0ca785c8")
                List.Add("Leadtools.dll|547b81f6-0cb3-4142-a176-be5ccd512983")
                List.Add("Leadtools.ImageOptimization.dll|0d89859b-1b99-43bd-9796-35e6c3398124")
                List.Add("Leadtools.ImageProcessing.Color.dll|c67e6bf1-503f-445a-b1a6-6ee8db05aec4")
                List.Add("Leadtools.ImageProcessing.Core.dll|d3bdbecc-d623-4a57-b33f-59af4e175e4e")
                List.Add("Leadtools.ImageProcessing.Effects.dll|30acaded-1e29-4d2b-8c7f-5fecc9537ef6")
                List.Add("Leadtools.ImageProcessing.SpecialEffects.dll|6505b759-9b44-4fb0-9ee4-44f85eb8e851")
                List.Add("Leadtools.ImageProcessing.Utilities.dll|136390cd-58d9-435c-bff0-f1af6da5ffa2")
                List.Add("Leadtools.Kernel.Annotations.dll|e7048810-cae2-476c-a427-e55a730de573")
                List.Add("Leadtools.Twain.dll|647a2af7-5304-44bb-bd99-ce00be229276")
                List.Add("Leadtools.Web.dll|b3ab0003-a433-4143-8194-01abdcadf173")
                List.Add("Leadtools.Wia.dll|bccfc2c2-a96c-4213-b505-aad4cd35a199")
                List.Add("Leadtools.WinForms.CommonDialogs.Color.dll|f221e52e-3382-4b2b-8563-50c751996ebb")
                List.Add("Leadtools.WinForms.CommonDialogs.File.dll|d1bf97bd-570e-44c8-9d12-d520e14482ed")
                List.Add("Leadtools.WinForms.Design.dll|9333c7d5-4e87-4673-a739-755df7a4b402")
                List.Add("Leadtools.WinForms.dll|8915cc1f-3279-411c-8fa2-a52bbdaab2a9")
                List.Add("Microsoft.DirectX.DirectSound.dll|4cec6719-abbb-4955-bdf8-83e6084d2139")
                List.Add("Microsoft.VisualBasic.Compatibility.dll|56de2bc6-63c2-4459-848e-9df28a5b64f0")
                List.Add("Microsoft.Web.Services3.dll|ed12aa9c-5fdf-428f-9858-1cec3b63dc74")
                List.Add("Microsoft.WindowsAPICodePack.dll|9d587c99-ea62-424f-a0da-62ce6c3dbbdc")
                List.Add("Microsoft.WindowsAPICodePack.Shell.dll|a69f1c0f-1431-4914-93e4-49119d4f82f7")
                List.Add("NMSDVDNet.dll|2e8dc9bf-3ab5-45bf-84de-0bbd31bdb87c")
                List.Add("OpenNETCF.Desktop.Communication.dll|53eced44-98ca-458d-8b6a-81ca69a001a3")
                List.Add("SharePodLib.dll|bba957dc-caae-4953-8453-0eca441fbc56")
                List.Add("taglib-sharp.dll|fff9abcb-980d-44ee-b510-c75d32c6ae85")
                ' The .cto files are copied byte for byte like every other entry. The loop does
                ' not look at extensions, so any file type can be listed.
                List.Add("Toolsaca1.cto|7013d4a5-3e5d-4834-a1a7-37d7a4fd43d8")
                List.Add("Toolsaca2.cto|3485b441-f84f-4ee2-b8c6-c60113af3948")
                List.Add("Toolsaca3.cto|ce4fa889-01f3-4ad3-a2a0-7a14a94d36bf")
                List.Add("Toolsaca4.cto|a51515ef-370d-4336-8ecf-e00739d54f33")
                List.Add("Toolsaca5.cto|6ec7ba5b-d3f5-40e1-940e-b4574b8563c8")
                List.Add("Toolsaca6.cto|0dc045c0-bb8d-4549-ab29-2d3e01bfe3ef")
                List.Add("ToolsLU.cto|b32c48c6-bd86-4940-99da-f87db310b585")
                List.Add("tx151.dll|f8e4539f-3caa-40ad-9c51-8575a8cf3d7a")
                List.Add("tx151bmp.flt|d81a4449-8c28-4349-9f3a-ca6cdffa6e75")
                List.Add("tx151css.dll|60a6bcff-de3f-4e14-b2b2-e3e50430f7ad")
                List.Add("tx151doc.dll|59f25224-d409-41d7-b326-7ef44d3011e6")
                List.Add("tx151dox.dll|4aa7e400-5f8c-44c0-b2f7-fd4eac1bdd58")
                List.Add("tx151gif.flt|83d4f85e-381b-43c3-98af-723466657a94")
                List.Add("tx151htm.dll|7034aee5-13bf-416f-9ba8-ba6c7ac04337")
                List.Add("tx151ic.dll|deb0d982-841e-4669-8cfd-161ca3aea7f4")
                List.Add("tx151ic.ini|d59bf350-f95b-4b74-8bd9-3a96618584fe")
                List.Add("tx151jpg.flt|f9a20f5d-4fbe-4657-8d42-8955a1be0067")
                List.Add("tx151pdf.dll|a9d799e1-7e4e-4137-a184-20a647c20d2f")
                List.Add("tx151png.flt|c7893925-0fc8-496d-aa40-47effe793c0d")
                List.Add("tx151rtf.dll|37c96469-c32c-4fda-981f-20944fdc2a1c")
                List.Add("tx151tif.flt|e032bfd3-f3d0-426a-aaeb-b9e5a5548316")
                List.Add("tx151tls.dll|1ba76d92-7aac-4e24-a249-1c1da89f8f4e")
                List.Add("tx151wmf.flt|19f88bad-fb92-4a1e-8c77-fa8ed89fb8b8")
                List.Add("tx151wnd.dll|8a0d939c-e537-4629-a1ca-670332283a9d")
                List.Add("tx151xml.dll|931321f4-7565-4c9f-89b5-1aa684b953e1")
                List.Add("TXDocumentServer.dll|d33450a3-acfb-4d9a-b3e9-97295540de9b")
                List.Add("txpdf.dll|2deac4aa-a4cb-472b-b21c-51e26c9f1db1")
                List.Add("TXTextControl.dll|99a486c1-6d7d-4ddd-a155-7267bf2ea9b4")
                List.Add("TXTextControl.xml|1b394ae7-944c-4d7a-950e-0896b38b1a15")
                List.Add("VmDetectLibrary.dll|a1cad53e-e712-4923-b957-63ac3fee0959")
                List.Add("WMP11_VolumeSlider.dll|6784b734-9dd1-405a-9db6-306ca57ba40d")
                List.Add("WMP11_VolumeSlider_Vertikal.dll|da8cca8b-4736-4d5a-801e-cd334db4ec09")
                List.Add("Xceed.Compression.dll|582219d1-fc73-4aa9-b80e-f454834ee015")
                List.Add("Xceed.FileSystem.dll|24b2f020-4f6c-49a2-bf4d-d11930f1902d")
                List.Add("Xceed.Zip.dll|addbf9cb-0dfb-41c9-bdc6-d775790a31c2")

                ' From here on, the source paths include a subfolder of the install folder. The
                ' backup side still uses only the identifier, so the subfolder structure is not
                ' reproduced in the backup folder.
                List.Add("Partymode\JBB_01.jpg|9545a573-c2c0-48b9-85c4-8ff827fb9e55")
                List.Add("Partymode\JBB_02.jpg|c1e0d433-7791-46de-95be-05462bdb6718")
                List.Add("Partymode\JBB_03.jpg|fb3d4eee-a5fc-47cb-88a5-bb7a40394c05")
                List.Add("Partymode\JBB_04.jpg|fc84303a-d990-477b-a943-d117a066fabe")
                List.Add("Partymode\JBB_05.jpg|0b98a208-5725-452c-bf49-acf98f8e4c5d")
                List.Add("Partymode\JBB_06.jpg|2081debf-53f7-4d21-a82d-81bb5911166e")
                List.Add("Partymode\JBB_07.jpg|dbc0978d-93de-4f09-8935-8684d4d39385")
                List.Add("Partymode\JBB_08.jpg|b84875a7-0652-4cb8-9254-3de035f11070")
                List.Add("Partymode\JBB_09.jpg|e3d78487-a74c-4e1b-9e6e-4f2c893c1272")
                List.Add("Partymode\JBB_10.jpg|29bca597-8d92-4b1b-9a81-bf5082b5bc31")
                List.Add("Partymode\JBB_11.jpg|bd23ac6b-cb1a-4197-a580-e103e18fb24c")
                List.Add("Partymode\JBB_12.jpg|5ee5fd1e-cfb3-42ed-baa5-3cfc39f82567")
                List.Add("Partymode\JBB_13.jpg|1844b8d2-0ab4-4b0a-9634-77886e29085e")
                List.Add("Partymode\JBB_14.jpg|14bef085-2b00-454a-a060-8a1da1c44476")
                List.Add("Partymode\JBB_15.jpg|64391c71-2899-4b1a-8811-8da2850c1ac2")
                List.Add("Partymode\JBB_16.jpg|139714f8-5a4a-45a2-afd2-cf304045dd31")
                List.Add("Partymode\JBB_17.jpg|33abde0a-112d-4a72-829f-8685f00eb3f0")
                List.Add("Partymode\JBB_18.jpg|d479b082-cbe4-4145-8a4c-c24b589017f0")
                List.Add("Partymode\JBB_19.jpg|22a4a624-6269-434a-8422-ffa555acbbf0")
                List.Add("Partymode\JBB_20.jpg|08894473-9862-4b10-bf40-0b5c397e851f")
                List.Add("Partymode\JBB_21.jpg|a2daacc2-be17-4114-a169-e744dd4f4266")
                List.Add("Partymode\JBB_22.jpg|f3e276ca-56d6-4e25-ba81-f2be6ffb1bd9")
                List.Add("Partymode\JBB_23.jpg|1cfdc359-32b3-4a62-b739-06afa276acdf")
                List.Add("Partymode\JBB_24.jpg|0a84507a-171b-4832-9ddf-a9860d2a24f5")
                List.Add("Partymode\JBB_25.jpg|e3108c27-54df-4057-80e7-cbf9804b0564")
                List.Add("Partymode\JBB_26.jpg|6cb7e839-eaca-4af5-877b-d4f4d5c6237b")
                List.Add("Partymode\JBB_27.jpg|018f3c2f-51c7-41d7-acd0-21a4174f4051")
                List.Add("Partymode\JBB_28.jpg|d38abbb3-3a9c-4e46-86ef-5b9c9227fc7f")

                ' The encoder files come from the Encoder subfolder and, like the Partymode
                ' images, are flattened into the backup folder under their identifiers.
                List.Add("Encoder\Faac.exe|d08b4a42-0f67-4098-8c3b-f00f08edc893")
                List.Add("Encoder\Lame.exe|c8a16dce-4a3a-42cb-a4a0-a4a499710361")
                List.Add("Encoder\lame_enc.dll|d1bbe744-959a-43f0-8396-d7c67eebd33d")
                List.Add("Encoder\OggEnc.exe|d62aa96c-e903-4316-bb74-0b5910d8c551")

                ' The en and de folders both hold Audio-CD-Archiv-v7.zentalio. Their different
                ' identifiers are what stop one backup from replacing the other.
                List.Add("en\Audio-CD-Archiv-v7.zentalio|e9ceb2ac-d4d5-4431-8d21-56efeef1a0c2")
                ' This manual exists only in the en folder, so it has a single entry. If the file
                ' is missing, it is simply skipped.
                List.Add("en\Ringtone to iPhone.pdf|6bf6a1f1-7c26-421b-810f-533bc6191f8c")

                ' The German documents mirror the English ones but with different file names. Each
                ' still needs its own identifier, as the flat backup folder has no de subfolder to
                ' keep them apart.
                List.Add("de\1.Teil - Vorwort und Installation v7.pdf|597301d2-8c4c-46bb-8106-94a18eea623d")
                List.Add("de\2.Teil - Import v7.pdf|92ae6169-3bda-4ccc-9eb7-f8745b4adf05")
                List.Add("de\3.Teil - Speicherort der Datenbank und Mehrplatzlizenz v7.pdf|4bb16e8d-ce8d-4e29-8419-648de288323f")
                List.Add("de\4.Teil - Musik-CD archivieren v7.pdf|828e8dd4-efa4-431d-ac58-f782a5190d2a")
                List.Add("de\5.Teil - Eigene Bibliothek v7.pdf|c053c121-2bd7-49a3-9687-979d16d2a407")
                List.Add("de\Audio-CD-Archiv-v7.zentalio|dbaa69f7-5c3e-4914-a832-e80e82f130a8")
                List.Add("de\Handbuch Audio-CD-Archiv v7.pdf|54993356-4b60-4351-a24a-ff592e45e8c4")
                List.Add("de\Klingeltoene nach iPhone.pdf|11bfc701-7e19-42e0-84d2-15b7e8790e42")

                ' The localized resource assemblies sit in the de subfolder next to the documents.
                ' They are backed up with the same flattening as every other subfolder entry.
                List.Add("de\TXDocumentServer.resources.dll|7f95ea1a-1b81-42e8-ac85-58043ec93b2f")
                List.Add("de\TXTextControl.resources.dll|e14cd200-35a6-4dee-a0ff-c3e004b903de")

                ' The counter is declared before the loop and reused by For. After the loop it
                ' holds List.Count, but nothing below reads it.
                Dim x As Integer = 0
                ' Indexes run from 0 to Count - 1. With an empty list the body would never run,
                ' and the registry write would still happen.
                For x = 0 To List.Count - 1
                    ' Strings.Split cuts the entry at every "|". For
                    ' "Encoder\Lame.exe|c8a16dce-…", Split(0) is "Encoder\Lame.exe", the source
                    ' path relative to sourcePath, and Split(1) is the identifier used as the
                    ' backup file name. A "|" inside a file name would shift those parts.
                    Dim Split() As String = Strings.Split(List(x), "|")
                    ' Only sources that exist are processed. When a source is missing, the delete
                    ' below is skipped too, so any backup copy made by an earlier run stays in
                    ' place.
                    If System.IO.File.Exists(sourcePath & Split(0)) Then
                        ' The previous backup copy is removed first, and any error, including the
                        ' file not being there, is ignored. If the copy on the next line then
                        ' fails, this entry is left with no backup copy at all.
                        Try : System.IO.File.Delete(oPath & Split(1)) : Catch ex As Exception : End Try
                        ' The copy is stored under the bare identifier, with no extension.
                        ' Overwrite is allowed in case the delete above failed. A failure here is
                        ' swallowed so that the loop moves on to the next entry.
                        Try : System.IO.File.Copy(sourcePath & Split(0), oPath & Split(1), True) : Catch ex As Exception : End Try
                    End If
                Next
                ' This runs after the loop whenever the backup folder exists, however many copies
                ' succeeded or failed. It writes the DWORD value 0 under the name BuildCache to
                ' the HKCU key given by GB_Helper.RegCu.
                GB_Helper.GBReg.WriteDWord(GB_Helper.HKey.HKCU, GB_Helper.RegCu, "BuildCache", 0)

            End If

        End If
    End Sub


End Class
