/*
 * Builds an in-memory MSXML document for a GovTalk envelope from a late-bound data object.
 * Initialise stores that object in a field and calls BuildXMLHeader, which runs five builder
 * methods in a fixed order against one shared document. BuildHeader creates the GovTalkMessage
 * root and attaches an empty Header, which BuildMessageDetails and BuildSenderDetails then fill.
 * BuildGovTalkDetails adds a GovTalkDetails sibling and hands it back by reference, and
 * BuildChannelRouting adds to that element. Each value is read by property name from the data
 * object when its node is built, and enum-coded values pass through ConvertEnumToString to become
 * the envelope's words; each builder and the converter turn a caught exception into a VB Err raise
 * tagged with the method's name.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using MSXML2;

namespace GovGateway
{
    /// <summary>
    /// Registered for COM under this ProgId so COM clients can create it by name; the caller keeps
    /// the returned document and root, while this instance keeps only the data object.
    /// </summary>
    [ProgId("clsGovTalkMessage_NET.clsGovTalkMessage")]
    public class clsGovTalkMessage
    {
        #region "Constant"

        private const string mstr_MODULE_NAME = "clsGovTalkMessage";

        /// <summary>
        /// Selector passed as the first argument of ConvertEnumToString to choose which
        /// code-to-word table applies; the values are compared as plain ints, so each member's
        /// value must match the case label that uses it.
        /// </summary>
        private enum EnumType
        {
            GovTalk_Qualifier = 0,
            Governmnet_Talk_Message_Function = 1,
            GovTalk_TransformationType = 2,
            /// <summary>
            /// Maps -1 and 0, the integers VB uses for True and False, to "yes" and "no".
            /// </summary>
            YesNo = 3,
            GovTalk_AuthenticationMethod = 5,
            Actor_Role = 6
        }

        #endregion

        #region "Variant"

        /// <summary>
        /// Late-bound source object, null until Initialise sets it; every builder reads its
        /// properties by name (EnvelopeVersion, MessageClass, FBIType, AuthSenderId and so on)
        /// through NewLateBinding.LateGet, so it must expose each of those properties or the read
        /// throws and is re-raised.
        /// </summary>
        private object mobjData;

        #endregion

        #region "Constructor"

        /// <summary>
        /// Does no setup; the instance has no data to build from until Initialise supplies the data
        /// object.
        /// </summary>
        public clsGovTalkMessage()
        {
        }

        #endregion

        #region "Private methods"

        /// <summary>
        /// Creates the document and drives the builders in the order the tree requires: BuildHeader
        /// must run first because it creates the root, returned through rxeleRoot, and attaches the
        /// Header element the next two builders append into; BuildGovTalkDetails must run before
        /// BuildChannelRouting because it creates the GovTalkDetails element that starts here as
        /// null. The builders' Boolean results are ignored, since their failures arrive as raised
        /// errors instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private DOMDocument30 BuildXMLHeader(ref IXMLDOMElement rxeleRoot)
        {

            DOMDocument30 result = null;
            DOMDocument30 xdocGovTalk;
            IXMLDOMElement xeleHeader;
            // Starts null and only gets a value from BuildGovTalkDetails through its ref
            // parameter; calling BuildChannelRouting before that would make its appendChild fail
            // on a null reference.
            IXMLDOMElement xeleGovTalkDetails = null;

            try
            {

                xdocGovTalk = new DOMDocument30();
                xdocGovTalk.validateOnParse = false;
                xdocGovTalk.preserveWhiteSpace = true;

                // Header is created detached here and attached to the root inside BuildHeader, so
                // MessageDetails and SenderDetails appended afterwards land inside the live tree.
                xeleHeader = xdocGovTalk.createElement("Header");

                this.BuildHeader(ref xdocGovTalk, ref rxeleRoot, ref xeleHeader);
                this.BuildMessageDetails(ref xdocGovTalk, ref xeleHeader);
                this.BuildSenderDetails(ref xdocGovTalk, ref xeleHeader);
                this.BuildGovTalkDetails(ref xdocGovTalk, ref rxeleRoot, ref xeleGovTalkDetails);
                this.BuildChannelRouting(ref xdocGovTalk, ref xeleGovTalkDetails);

                // Only reached when every builder returned without throwing; otherwise result
                // stays null, though the raise in the handler sends the error to the caller before
                // the return is reached.
                result = xdocGovTalk;

            }
            catch (Exception ex)
            {

                // Records the exception in the VB Err object so the Err-based code below can read
                // its number, source and description.
                ProjectData.SetProjectError(ex);

                // Replaces the source only while it is still the bare assembly name, so an error
                // already tagged deeper, for example "clsGovTalkMessage.BuildHeader", keeps the
                // innermost method name as it passes up through here.
                if (string.Compare(Information.Err().Source, (GovGateway.My.MyProject.Application.Info.AssemblyName), false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildXMLHeader"; }

                // Err.Raise throws a new exception carrying the same number, source and
                // description, so the error leaves this method here and reaches the caller of
                // Initialise, which has no handler of its own.
                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        /// <summary>
        /// Starts the tree by putting the XML declaration first, creating the GovTalkMessage root
        /// with the envelope namespace, adding EnvelopeVersion from the data object and then
        /// attaching the Header passed in. The new root goes back to the caller through rxeleRoot.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool BuildHeader(ref DOMDocument30 rxdocGovTalk, ref IXMLDOMElement rxeleRoot, ref IXMLDOMElement rxeleHeader)
        {

            bool result = false;

            try
            {
                // The document is still empty here, so childNodes item 0 is null and insertBefore
                // places the declaration as the first node, ahead of the root appended below.
                IXMLDOMProcessingInstruction xpiXML = rxdocGovTalk.createProcessingInstruction("xml", "version=\"1.0\"");
                rxdocGovTalk.insertBefore(xpiXML, rxdocGovTalk.childNodes.get_item(0));

                rxeleRoot = rxdocGovTalk.createElement("GovTalkMessage");
                rxeleRoot.setAttribute("xmlns", "http://www.govtalk.gov.uk/CM/envelope");

                IXMLDOMElement xeleEnvelopeVersion = rxdocGovTalk.createElement("EnvelopeVersion");
                IXMLDOMText xletEnvelopeVersion = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "EnvelopeVersion", new object[] { }, null, null, null)));

                // The root follows the declaration in the document; EnvelopeVersion becomes the
                // root's first child and Header its second.
                rxdocGovTalk.appendChild(rxeleRoot);
                rxeleRoot.appendChild(xeleEnvelopeVersion);
                xeleEnvelopeVersion.appendChild(xletEnvelopeVersion);

                // Header is still empty when attached; the later builders fill it through the same
                // element reference, and GovTalkDetails, appended afterwards by
                // BuildGovTalkDetails, follows it under the root.
                rxeleRoot.appendChild(rxeleHeader);

                result = true;

            }
            catch (Exception ex)
            {

                ProjectData.SetProjectError(ex);

                if (string.Compare(Information.Err().Source, (GovGateway.My.MyProject.Application.Info.AssemblyName), false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildHeader"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        /// <summary>
        /// Fills Header with MessageDetails, whose children are Class, Qualifier, Function, an
        /// empty CorrelationID, Transformation and GatewayTest in that order, plus an empty
        /// GatewayTimestamp for most message types. Qualifier, Function and Transformation come
        /// from integer properties mapped to words by ConvertEnumToString.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool BuildMessageDetails(ref DOMDocument30 rxdocGovTalk, ref IXMLDOMElement rxeleHeader)
        {

            bool result = false;

            string strReturn = "";
            // Each mapped value has its own string, initialised to empty, because
            // ConvertEnumToString leaves the string untouched for an unknown code; the node text
            // is then empty rather than another field's word.
            string strMessageFunction = "";
            string strMessageTransformation = "";

            try
            {

                IXMLDOMElement xeleMessageDetails = rxdocGovTalk.createElement("MessageDetails");

                IXMLDOMElement xeleClass = rxdocGovTalk.createElement("Class");
                IXMLDOMText xletClass = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "MessageClass", new object[] { }, null, null, null)));

                IXMLDOMElement xeleQualifier = rxdocGovTalk.createElement("Qualifier");
                // The property is coerced with Conversions.ToInteger before lookup; a
                // MessageQualifier of 0 gives "request" and 2 gives "response", while 7 matches no
                // case and leaves strReturn empty. A value that cannot be converted to an integer
                // throws and is re-raised by the handler.
                this.ConvertEnumToString((int)EnumType.GovTalk_Qualifier, Conversions.ToInteger(NewLateBinding.LateGet(mobjData, null, "MessageQualifier", new object[] { }, null, null, null)), ref strReturn);
                IXMLDOMText xletQualifier = rxdocGovTalk.createTextNode(strReturn);

                IXMLDOMElement xeleFunction = rxdocGovTalk.createElement("Function");
                this.ConvertEnumToString((int)EnumType.Governmnet_Talk_Message_Function, Conversions.ToInteger(NewLateBinding.LateGet(mobjData, null, "MessageFunction", new object[] { }, null, null, null)), ref strMessageFunction);
                IXMLDOMText xletFunction = rxdocGovTalk.createTextNode(strMessageFunction);

                // CorrelationID and GatewayTimestamp are given no text node, so they are written
                // as empty elements.
                IXMLDOMElement xeleCorrelationID = rxdocGovTalk.createElement("CorrelationID");

                IXMLDOMElement xeleTransformation = rxdocGovTalk.createElement("Transformation");
                this.ConvertEnumToString((int)EnumType.GovTalk_TransformationType, Conversions.ToInteger(NewLateBinding.LateGet(mobjData, null, "Transformation", new object[] { }, null, null, null)), ref strMessageTransformation);
                IXMLDOMText xletTransformation = rxdocGovTalk.createTextNode(strMessageTransformation);

                IXMLDOMElement xeleGatewayTest = rxdocGovTalk.createElement("GatewayTest");
                IXMLDOMText xletGatewayTest = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "GatewayTest", new object[] { }, null, null, null)));

                IXMLDOMElement xeleGatewayTimestamp = rxdocGovTalk.createElement("GatewayTimestamp");

                // All nodes above are created before any linking, so a failed property read among
                // them leaves Header unchanged; the append order below fixes the child order
                // within MessageDetails.
                rxeleHeader.appendChild(xeleMessageDetails);
                xeleMessageDetails.appendChild(xeleClass);
                xeleClass.appendChild(xletClass);
                xeleMessageDetails.appendChild(xeleQualifier);
                xeleQualifier.appendChild(xletQualifier);
                xeleMessageDetails.appendChild(xeleFunction);
                xeleFunction.appendChild(xletFunction);
                xeleMessageDetails.appendChild(xeleCorrelationID);
                xeleMessageDetails.appendChild(xeleTransformation);
                xeleTransformation.appendChild(xletTransformation);
                xeleMessageDetails.appendChild(xeleGatewayTest);
                xeleGatewayTest.appendChild(xletGatewayTest);

                // GatewayTimestamp is left out only when FBIType equals qgFBI_RTI_EAS; for any
                // other FBIType value the empty element is appended as the last child of
                // MessageDetails.
                if (Operators.ConditionalCompareObjectNotEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_EAS, false))
                {
                    xeleMessageDetails.appendChild(xeleGatewayTimestamp);
                }

                result = true;

            }
            catch (Exception ex)
            {

                // Same Err-based re-raise as in BuildXMLHeader, tagging the error with this
                // method's name when it has no more specific source.
                ProjectData.SetProjectError(ex);

                if (string.Compare(Information.Err().Source, (GovGateway.My.MyProject.Application.Info.AssemblyName), false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildMessageDetails"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        /// <summary>
        /// Fills Header with SenderDetails: IDAuthentication holding SenderID and an Authentication
        /// block of Method, Role and Value, then an optional EmailAddress. Method and Role are
        /// integer codes mapped by ConvertEnumToString, while SenderID and Value are copied as
        /// strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool BuildSenderDetails(ref DOMDocument30 rxdocGovTalk, ref IXMLDOMElement rxeleHeader)
        {

            bool result = false;

            string strAuthMethod = "";
            string strAuthRole = "";

            try
            {

                IXMLDOMElement xeleSenderDetails = rxdocGovTalk.createElement("SenderDetails");

                IXMLDOMElement xeleIDAuthentication = rxdocGovTalk.createElement("IDAuthentication");

                IXMLDOMElement xeleSenderID = rxdocGovTalk.createElement("SenderID");
                IXMLDOMText xletSenderID = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "AuthSenderId", new object[] { }, null, null, null)));

                IXMLDOMElement xeleAuthentication = rxdocGovTalk.createElement("Authentication");

                IXMLDOMElement xeleMethod = rxdocGovTalk.createElement("Method");
                // Method and Role use separate output strings, so a code missing from one table
                // leaves only that element empty; for example AuthMethod 2 gives "MD5" and
                // AuthRole 0 gives "principal".
                this.ConvertEnumToString((int)EnumType.GovTalk_AuthenticationMethod, Conversions.ToInteger(NewLateBinding.LateGet(mobjData, null, "AuthMethod", new object[] { }, null, null, null)), ref strAuthMethod);
                IXMLDOMText xletMethod = rxdocGovTalk.createTextNode(strAuthMethod);

                IXMLDOMElement xeleRole = rxdocGovTalk.createElement("Role");
                this.ConvertEnumToString((int)EnumType.Actor_Role, Conversions.ToInteger(NewLateBinding.LateGet(mobjData, null, "AuthRole", new object[] { }, null, null, null)), ref strAuthRole);
                IXMLDOMText xletRole = rxdocGovTalk.createTextNode(strAuthRole);

                IXMLDOMElement xeleValue = rxdocGovTalk.createElement("Value");
                IXMLDOMText xletValue = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "AuthValue", new object[] { }, null, null, null)));

                IXMLDOMElement xeleEmailAddress;
                IXMLDOMText xletEmailAddress;

                // Strings.Len of the late-bound value is 0 for Nothing as well as for an empty
                // string, so both take the same path.
                if (Strings.Len(NewLateBinding.LateGet(mobjData, null, "EmailAddress", new object[] { }, null, null, null)) > 0)
                {
                    xeleEmailAddress = rxdocGovTalk.createElement("EmailAddress");
                    xletEmailAddress = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "EmailAddress", new object[] { }, null, null, null)));
                }
                else 
                {
                    xeleEmailAddress = rxdocGovTalk.createElement("A");
                    xletEmailAddress = rxdocGovTalk.createTextNode("A");
                }

                // SenderDetails is attached to Header after MessageDetails, which BuildXMLHeader
                // has already added, so it becomes Header's second child.
                rxeleHeader.appendChild(xeleSenderDetails);

                xeleSenderDetails.appendChild(xeleIDAuthentication);
                xeleSenderID.appendChild(xletSenderID);
                xeleIDAuthentication.appendChild(xeleSenderID);
                xeleIDAuthentication.appendChild(xeleAuthentication);
                xeleMethod.appendChild(xletMethod);
                xeleAuthentication.appendChild(xeleMethod);
                xeleRole.appendChild(xletRole);
                xeleAuthentication.appendChild(xeleRole);
                xeleValue.appendChild(xletValue);
                xeleAuthentication.appendChild(xeleValue);

                // The EmailAddress property is read and tested again here; only when it is
                // non-empty is the element filled and appended, as the last child of SenderDetails
                // after IDAuthentication.
                if (Strings.Len(NewLateBinding.LateGet(mobjData, null, "EmailAddress", new object[] { }, null, null, null)) > 0)
                {
                    xeleEmailAddress.appendChild(xletEmailAddress);
                    xeleSenderDetails.appendChild(xeleEmailAddress);
                }

                result = true;

            }
            catch (Exception ex)
            {

                ProjectData.SetProjectError(ex);

                if (string.Compare(Information.Err().Source, (GovGateway.My.MyProject.Application.Info.AssemblyName), false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildSenderDetails"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        /// <summary>
        /// Creates GovTalkDetails under the root and returns it through rxeleGovTalkDetails so
        /// BuildChannelRouting can extend it. It holds Keys, with two same-named Key elements told
        /// apart by a Type attribute, then TargetDetails containing Organisation.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool BuildGovTalkDetails(ref DOMDocument30 rxdocGovTalk, ref IXMLDOMElement rxeleRoot, ref IXMLDOMElement rxeleGovTalkDetails)
        {

            bool result = false;

            try
            {

                rxeleGovTalkDetails = rxdocGovTalk.createElement("GovTalkDetails");

                IXMLDOMElement xeleKeys = rxdocGovTalk.createElement("Keys");

                IXMLDOMElement xeleKey1 = rxdocGovTalk.createElement("Key");
                IXMLDOMText xletKey1 = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "TaxOfficeNumber", new object[] { }, null, null, null)));
                // Key order is fixed by the appends below: the TaxOfficeNumber key comes first,
                // the TaxOfficeReference key second.
                xeleKey1.setAttribute("Type", "TaxOfficeNumber");

                IXMLDOMElement xeleKey2 = rxdocGovTalk.createElement("Key");
                IXMLDOMText xletKey2 = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "TaxOfficeReference", new object[] { }, null, null, null)));
                xeleKey2.setAttribute("Type", "TaxOfficeReference");

                IXMLDOMElement xeleTargetDetails = rxdocGovTalk.createElement("TargetDetails");

                IXMLDOMElement xeleOrganisation = rxdocGovTalk.createElement("Organisation");
                IXMLDOMText xletOrganisation = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "Organisation", new object[] { }, null, null, null)));

                // Appended to the root after Header, making GovTalkDetails the root's third child
                // after EnvelopeVersion and Header.
                rxeleRoot.appendChild(rxeleGovTalkDetails);

                rxeleGovTalkDetails.appendChild(xeleKeys);
                xeleKey1.appendChild(xletKey1);
                xeleKeys.appendChild(xeleKey1);
                xeleKey2.appendChild(xletKey2);
                xeleKeys.appendChild(xeleKey2);
                rxeleGovTalkDetails.appendChild(xeleTargetDetails);
                xeleOrganisation.appendChild(xletOrganisation);
                xeleTargetDetails.appendChild(xeleOrganisation);

                result = true;

            }
            catch (Exception ex)
            {

                ProjectData.SetProjectError(ex);

                if (string.Compare(Information.Err().Source, (GovGateway.My.MyProject.Application.Info.AssemblyName), false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildGovTalkDetails"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        /// <summary>
        /// Adds ChannelRouting as the last child of GovTalkDetails, after TargetDetails, holding a
        /// Channel with URI, Product and Version and an optional Timestamp. Depends on
        /// rxeleGovTalkDetails having been set by BuildGovTalkDetails.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool BuildChannelRouting(ref DOMDocument30 rxdocGovTalk, ref IXMLDOMElement rxeleGovTalkDetails)
        {

            bool result = false;

            try
            {

                IXMLDOMElement xeleChannelRouting = rxdocGovTalk.createElement("ChannelRouting");

                IXMLDOMElement xeleChannel = rxdocGovTalk.createElement("Channel");

                IXMLDOMElement xeleURI = rxdocGovTalk.createElement("URI");
                // This text node holds the ChannelURI value and is attached under the URI element
                // below.
                IXMLDOMText xletChannel = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "ChannelURI", new object[] { }, null, null, null)));

                IXMLDOMElement xeleProduct = rxdocGovTalk.createElement("Product");
                IXMLDOMText xletProduct = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "ChannelProduct", new object[] { }, null, null, null)));

                IXMLDOMElement xeleVersion = rxdocGovTalk.createElement("Version");
                IXMLDOMText xletVersion = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "ChannelVersion", new object[] { }, null, null, null)));

                IXMLDOMElement xeleTimestamp = rxdocGovTalk.createElement("Timestamp");
                IXMLDOMText xletTimestamp;

                // Timestamp takes the TimeStamp property only when FBIType is one of nine listed
                // types and TimeStamp is not an empty string; each comparison reads FBIType again
                // through late binding. For example qgFBI_RTI_FPS with a non-empty TimeStamp takes
                // that value, while qgFBI_RTI_FPS with "" or any unlisted type does not.
                if (Conversions.ToBoolean((Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP451, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP453, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46expat, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_EAS, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_FPS, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_EPS, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_NVR, false)
                            || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46Pension, false))
                            && Operators.ConditionalCompareObjectNotEqual(NewLateBinding.LateGet(mobjData, null, "TimeStamp", new object[] { }, null, null, null), "", false)))
                {
                    xletTimestamp = rxdocGovTalk.createTextNode(Conversions.ToString(NewLateBinding.LateGet(mobjData, null, "TimeStamp", new object[] { }, null, null, null)));
                }
                else
                {
                    xletTimestamp = rxdocGovTalk.createTextNode("A");
                }
                

                // Channel's children are linked in URI, Product, Version order, which is their
                // order in the output.
                rxeleGovTalkDetails.appendChild(xeleChannelRouting);
                xeleChannelRouting.appendChild(xeleChannel);
                xeleURI.appendChild(xletChannel);
                xeleChannel.appendChild(xeleURI);
                xeleProduct.appendChild(xletProduct);
                xeleChannel.appendChild(xeleProduct);
                xeleVersion.appendChild(xletVersion);
                xeleChannel.appendChild(xeleVersion);

                // Repeats the condition above, so Timestamp is appended after Channel exactly when
                // it was given the TimeStamp text; otherwise ChannelRouting ends with Channel.
                if (Conversions.ToBoolean((Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP451, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP453, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46expat, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_EAS, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_FPS, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_EPS, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBI_RTI_NVR, false)
                       || Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(mobjData, null, "FBIType", new object[] { }, null, null, null), modEnums.qgFBIType.qgFBIP46Pension, false))
                       && Operators.ConditionalCompareObjectNotEqual(NewLateBinding.LateGet(mobjData, null, "TimeStamp", new object[] { }, null, null, null), "", false)))
                {
                    xeleTimestamp.appendChild(xletTimestamp);
                    xeleChannelRouting.appendChild(xeleTimestamp);
                }

                result = true;

            }
            catch (Exception ex)
            {

                ProjectData.SetProjectError(ex);

                if (string.Compare(Information.Err().Source, GovGateway.My.MyProject.Application.Info.AssemblyName, false) == 0) { Information.Err().Source = "clsGovTalkMessage.BuildChannelRouting"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        #endregion

        #region "Public methods"

        /// <summary>
        /// Stores the data object, builds the envelope and hands back the document through
        /// rxdocGovTalk and its GovTalkMessage root through rxeleRoot, so the caller can append
        /// further content under the root. Returns true whenever it completes; a failure inside the
        /// builders arrives as a raised error, not as false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public bool Initialise(ref object robjData, ref IXMLDOMElement rxeleRoot, ref DOMDocument30 rxdocGovTalk)
        {

            // Must be set before BuildXMLHeader, since every builder reads its values from this
            // field; values are copied into text nodes as they are read, so later changes to the
            // object do not alter a document already built.
            mobjData = robjData;

            rxdocGovTalk = this.BuildXMLHeader(ref rxeleRoot);

            return true;

        }

        #endregion

        #region "Support methods"

        /// <summary>
        /// Looks up a word for an integer code: the first argument picks the table from EnumType,
        /// the second picks the entry, and the word is written to rstrReturn. An unknown table or
        /// code matches no case and leaves rstrReturn as the caller set it. Example: (2, 0) gives
        /// "XML", (1, 4) gives "submit", and (0, 9) leaves it unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        private bool ConvertEnumToString(int vlngENUMType, int vlngEnumValue, ref string rstrReturn)
        {

            bool result = false;

            try
            {

                switch (vlngENUMType)
                {

                    case (int)EnumType.GovTalk_Qualifier:
                        // Qualifier codes 0 to 4 map to request, acknowledgement, response, poll
                        // and error; the cases are not listed in numeric order, so match by label,
                        // not position.
                        switch (vlngEnumValue)
                        {
                            case 0:
                                rstrReturn = "request";
                                break;

                            case 1:
                                rstrReturn = "acknowledgement";
                                break;

                            case 4:
                                rstrReturn = "error";
                                break;

                            case 3:
                                rstrReturn = "poll";
                                break;

                            case 2:
                                rstrReturn = "response";
                                break;

                        }
                        break;


                    case (int)EnumType.Governmnet_Talk_Message_Function:
                        // Function codes 0 to 4 map to list, read, delete, add and submit.
                        switch (vlngEnumValue)
                        {
                            case 3:
                                rstrReturn = "add";
                                break;

                            case 2:
                                rstrReturn = "delete";
                                break;

                            case 0:
                                rstrReturn = "list";
                                break;

                            case 1:
                                rstrReturn = "read";
                                break;

                            case 4:
                                rstrReturn = "submit";
                                break;

                        }
                        break;

                    case (int)EnumType.GovTalk_TransformationType:
                        // Transformation codes 0, 1 and 2 map to XML, HTML and text.
                        switch (vlngEnumValue)
                        {
                            case 1:
                                rstrReturn = "HTML";
                                break;

                            case 2:
                                rstrReturn = "text";
                                break;

                            case 0:
                                rstrReturn = "XML";
                                break;

                        }
                        break;

                    case (int)EnumType.YesNo:
                        // Uses -1 rather than 1 for "yes", matching the integer VB stores for
                        // True.
                        switch (vlngEnumValue)
                        {
                            case -1:
                                rstrReturn = "yes";
                                break;

                            case 0:
                                rstrReturn = "no";
                                break;

                        }
                        break;

                    case (int)EnumType.Actor_Role:
                        // Role codes 0, 1 and 2 map to principal, intermediary and witness.
                        switch (vlngEnumValue)
                        {
                            case 1:
                                rstrReturn = "intermediary";
                                break;

                            case 0:
                                rstrReturn = "principal";
                                break;

                            case 2:
                                rstrReturn = "witness";
                                break;

                        }
                        break;

                    case (int)EnumType.GovTalk_AuthenticationMethod:
                        // Authentication method codes 0, 1 and 2 map to W3Csigned, clear and MD5.
                        switch (vlngEnumValue)
                        {
                            case 1:
                                rstrReturn = "clear";
                                break;

                            case 2:
                                rstrReturn = "MD5";
                                break;

                            case 0:
                                rstrReturn = "W3Csigned";
                                break;

                        }
                        break;

                }

                // Reached for any inputs that do not throw, including unmatched codes, so a true
                // result does not mean a word was found.
                result = true;

            }
            catch (Exception ex)
            {

                ProjectData.SetProjectError(ex);

                // Tags the error with this method's name while its source is still the bare
                // assembly name, then re-raises it through the calling builder's handler, which
                // keeps this more specific name.
                if (string.Compare(Information.Err().Source, GovGateway.My.MyProject.Application.Info.AssemblyName, false) == 0) { Information.Err().Source = "clsGovTalkMessage.ConvertEnumToString"; }

                Information.Err().Raise(Information.Err().Number, Information.Err().Source, Information.Err().Description, null, null);
                Information.Err().Clear();

            }

            return result;

        }

        #endregion

    }
}
