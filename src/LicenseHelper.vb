Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml

''' <summary>
''' Holds only shared members and keeps no license data in memory. Each reader reloads the license
''' file from disk. Each writer rebuilds the whole file from strLicenseTemplate, signs it with
''' SignMessage and overwrites the file. A later read therefore sees exactly what the last write
''' saved. IsValidLicense and VerifyPdk accept a document only when its signature checks and the
''' embedded public key equals the matching stored key.
''' </summary>
Public Class LicenseHelper
    ''' <summary>
    ''' Used as the namespace URI for the signer data in SignMessage and again in the namespace
    ''' managers of VerifyLicense and VerifyPdk. Signing and verification must use the same value,
    ''' otherwise the "my:SignerID" lookup finds nothing.
    ''' </summary>
    Private Const strLicenseProviderURL As String = "https://www.lorvera.example"
    ''' <summary>
    ''' The XPath transform keeps each node for which the expression is non-empty. Inside the
    ''' "#signer" object those are the SignerID element and the nodes within it. The second
    ''' signature reference therefore digests only the signer ID and leaves out SignerName.
    ''' </summary>
    Private Const m_xpathTransString As String = "<XPath xmlns:my=""" & strLicenseProviderURL & """>" & "ancestor-or-self::my:SignerID</XPath>"
    ''' <summary>
    ''' RSA key in the XML form read by FromXmlString. Every writer loads it before calling
    ''' SignMessage. Its public half must produce exactly strPublicKey, or IsValidLicense rejects
    ''' the files this class writes.
    ''' </summary>
    Private Const strPrivateKey As String = "<RSAKeyValue>YOUR_RSA_PRIVATE_KEY_XML</RSAKeyValue>"
    ''' <summary>
    ''' ValidateLicense compares this text character for character with ToXmlString(False) of the
    ''' key taken from the signature. It must therefore keep the exact Modulus-then-Exponent layout,
    ''' with no added whitespace.
    ''' </summary>
    Private Const strPublicKey As String = "<RSAKeyValue><Modulus>qzJ3f6W1XUZwDmRpCivClcqc4sc/+8IS7i13EOlJ4MHCd+erP9aDci3MCdfsV/Ih+PUwjqmrEnBk34H/DxOfXc5UK9lnkAacXUUmyokf6Kf3XFOd5kRP6fIUjnvlLBk/5YBybbKXHyKPuZsgKXSchRLrmr1QPH5+wxMdNzCzygU=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    ''' <summary>
    ''' Same exact-string rule as strPublicKey, but it is checked by ValidatePdk for keys files. A
    ''' keys file must therefore be signed with a different key pair from the one used for license
    ''' files.
    ''' </summary>
    Private Const strPdkPublicKey As String = "<RSAKeyValue><Modulus>wVc6zGE3QB58m51xyuzNzObXuCw+yH9aHC7G9lg5j77XT/Pgu0x7v03IoY4E1YPrSMw2dMDn2yGd1JovDZVsFPVTL4/cfFSO/evnuqTC4Vs2ZLKhe5tFvWHJhnQjvGMs/rUSKI+ywt23bmhrHlKNJmJUjdFvAKUfg6ro3M4Bhws=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    ''' <summary>
    ''' In RedeemNewCredits, True lets a redemption go ahead when IsValidLicense fails. It also
    ''' allows a license number that is already listed under redeemed to be applied again.
    ''' </summary>
    Private Shared g_blnIsDevMode As Boolean = False
    ''' <summary>
    ''' Evaluated once, when the type initializes, from the process working directory. The path ends
    ''' in a backslash because the other paths are built by plain concatenation. Assigning a new
    ''' value later does not change strLicenseFile, which was already computed from the old value.
    ''' </summary>
    Public Shared strCommonFolder As String = Environment.CurrentDirectory & "\License\"
    ''' <summary>
    ''' The single license file that every Get method, IsValidLicense and every writer load or
    ''' overwrite.
    ''' </summary>
    Public Shared strLicenseFile As String = strCommonFolder & "license.config"

#Region "License XML Templates"
    ''' <summary>
    ''' Bracketed placeholders are filled with String.Replace by GenerateNewLicense,
    ''' UpdateInstallation, RedeemNewCredits and NewUsedCredit. The layout and indentation become
    ''' part of the signed content, because the writers load it with PreserveWhitespace set. The
    ''' "[redeemed]" placeholder sits on its own line with eight spaces of indent, and
    ''' GenerateNewLicense removes it together with that indent.
    ''' </summary>
    Private Shared strLicenseTemplate As String = "<?xml version=""1.0"" encoding=""utf-8""?>
<Lorvera>
    <installation>
        <serial>[serial]</serial>
        <location>[location]</location>
        <organization>[organization]</organization>
    </installation>
    <license>
        <number>[licensenumber]</number>
        <credits>[credits]</credits>
        <warn>[warnlevel]</warn>
    </license>
    <redeemed>
        [redeemed]
    </redeemed>
    <copyright>
        <owner>Lorvera</owner>
        <website>http://www.Lorvera.example</website>
        <message>(c)[year] Lorvera, All rights reserved.</message>
        <licenseagreement>
          <![CDATA[
LORVERA	
Software License Agreement

NOTICE TO USER:  PLEASE READ THIS CONTRACT CAREFULLY.  BY USING ALL OR ANY PORTION OF THE SOFTWARE YOU ACCEPT ALL THE TERMS AND CONDITIONS OF THIS AGREEMENT, INCLUDING, IN PARTICULAR THE LIMITATIONS ON: USE CONTAINED IN SECTION 2; TRANSFERABILITY IN SECTION 4; WARRANTY IN SECTION 6 AND 7; LIABILITY IN SECTION 8; AND SPECIFIC EXCEPTIONS IN SECTION 14.  YOU AGREE THAT THIS AGREEMENT IS ENFORCEABLE LIKE ANY WRITTEN NEGOTIATED AGREEMENT SIGNED BY YOU.  IF YOU DO NOT AGREE, DO NOT USE THIS SOFTWARE.  IF YOU ACQUIRED THE SOFTWARE ON TANGIBLE MEDIA (e.g. CD) WITHOUT AN OPPORTUNITY TO REVIEW THIS LICENSE AND YOU DO NOT ACCEPT THIS AGREEMENT, YOU MAY OBTAIN A REFUND OF THE AMOUNT YOU ORIGINALLY PAID IF YOU:  (A) DO NOT USE THE SOFTWARE AND (B) RETURN IT, WITH PROOF OF PAYMENT, TO THE LOCATION FROM WHICH IT WAS OBTAINED WITHIN THIRTY (30) DAYS OF THE PURCHASE DATE.

Lorvera and its suppliers own all intellectual property in the Software.  Lorvera permits you to Use the Software only in accordance with the terms of this Agreement.  Use of some third party materials included in the Software may be subject to other terms and conditions typically found in a separate license agreement or 'Read Me' file located near such materials.

1.  Definitions.  'Software' means (a) all of the contents of the files, disk(s), CD-ROM(s) or other media with which this Agreement is provided, including but not limited to (i) Lorvera or third party computer information or software; (ii) digital images, stock photographs, clip art, sounds or other artistic works ('Stock Files'); (iii) related explanatory written materials or files ('Documentation'); and (iv) fonts; and (b) upgrades, modified versions, updates, additions, and copies of the Software, if any, licensed to you by Lorvera (collectively, 'Updates').  'Use', 'Used' or 'Using' means to access, install, download, copy or otherwise benefit from using the functionality of the Software in accordance with the Documentation.  'Permitted Number' means one (1) unless otherwise indicated under a valid license (e.g., volume license) granted by Lorvera.  'Computer' means one central processing unit (CPU) that accepts information in digital or similar form and manipulates it for a specific result based on a sequence of instructions.  'Lorvera' means Lorvera Technical Proficiency Evaluation as Subsidiary of Meridian Holdings, a Dubai registered Professional License Company, Example Tower, Suite 100, Sample District, if subsection 10(a) of this Agreement applies.

2.  Software License.  As long as you comply with the terms of this Software License Agreement (this 'Agreement'), Lorvera grants to you a non-exclusive license to Use the Software for the purposes described in the Documentation, as further set forth below.  
2.1  General Use.  You may install and Use a copy of the Software on your compatible Computer, up to the Permitted Number of Computers; or
2.2  Server Use.  You may install one copy of the Software on your Computer file server for the purpose of downloading and installing the Software onto other Computers within your internal network up to the Permitted Number or you may install one copy of the Software on a Computer file server within your internal network for the sole and exclusive purpose of using the Software through commands, data or instructions (e.g. scripts) from another Computer on your internal network, provided that the total number of users (not the concurrent number of users) that are permitted to access or Use the Software on such Computer file server does not exceed the Permitted Number.  No other network use is permitted, including, but not limited to, use of the Software, either directly or through commands, data or instructions from or to a Computer not part of your internal network, for internet or web hosting services or by any user not licensed to use this copy of the Software through a valid license from Lorvera; and
2.3  Backup Copy.  You may make one backup copy of the Software, provided your backup copy is not installed or Used on any computer. You may not transfer the rights to a backup copy unless you transfer all rights in the Software as provided in Section 4.4.
2.4  Portable or Home Computer Use.  In addition to the single copy permitted under Sections 2.1 and 2.2, the primary user of the Computer on which the Software is installed may make a second copy of the Software for his or her exclusive use on either a portable Computer or a Computer located at his or her home, provided the Software on the portable or home Computer is not used at the same time as the Software on the primary Computer. 
2.5  Stock Files.  Unless stated otherwise in the 'Read-Me' files associated with the Stock Files, which may include specific rights and restrictions with respect to such materials, you may display, modify, reproduce and distribute any of the Stock Files included with the Software.  However, you may not distribute the Stock Files on a stand-alone basis, i.e., in circumstances in which the Stock Files constitute the primary value of the product being distributed.  Stock Files may not be used in the production of libelous, defamatory, fraudulent, lewd, obscene or pornographic material or any material that infringes upon any third party intellectual property rights or in any otherwise illegal manner.   You may not claim any trademark rights in the Stock Files or derivative works thereof.
2.6  Third Party Website Access.  The Software allows you to access third party websites (""Third Party Sites""). Your access to and use of any Third Party Site, including any goods, services or information made available from such sites, is governed by the terms and conditions found at each Third Party Site, if any.  Third Party Sites are not owned or operated by Lorvera.  YOUR USE OF THIRD PARTY SITES IS AT YOUR OWN RISK.  LORVERA MAKES NO WARRANTIES, CONDITIONS, INDEMNITIES, REPRESENTATIONS OR TERMS, EXPRESS OR IMPLIED, WHETHER BY STATUTE, COMMON LAW, CUSTOM, USAGE OR OTHERWISE AS TO ANY OTHER MATTERS, INCLUDING BUT NOT LIMITED TO NON-INFRINGEMENT OF THIRD PARTY RIGHTS, TITLE, INTEGRATION, ACCURACY, SECURITY, AVAILABILITY, SATISFACTORY QUALITY, MERCHANTABILITY OR FITNESS FOR ANY PARTICULAR PURPOSE WITH RESPECT TO THE THIRD PARTY SITES.
2.7  Certified Documents.
2.7.1  Certified Documents and CD Services.  The Software allows you to author and validate Certified Documents.  A ""Certified Document"" or 'CD' is a PDF file that has been digitally signed using (a) the Software CD feature set, (b) a certificate, and (c) a 'private' encryption key that corresponds to the 'public' key in the certificate.  Authoring of a CD requires that you obtain a certificate from an authorized CD Service Provider.  'CD Service Provider' is an independent third party service vendor listed at http://www.lorvera.example. Validation of a CD requires CD Services from the CD Service Provider that issued the certificate.  'CD Services' are services provided by CD Service Providers, including without limitation (a) certificates issued by such CD Service Provider for use with the Software’s CD feature set, (b) services related to issuance of certificates, and (c) other services related to certificates, including without limitation verification services.
2.7.2  CD Service Providers.  Although the Software provides CD authoring and validation features, Lorvera does not supply the necessary CD Services required to use these features.  Purchasing, availability and responsibility for the CD Services are between you and the CD Service Provider.  Before you rely upon any CD, any digital signature applied thereto, and/or any related CD Services, you must first review and agree to the applicable Issuer Statement and this Agreement.  'Issuer Statement' means the terms and conditions under which each CD Service Provider offers CD Services (see the links on http://www.lorvera.example), including for example any subscriber agreements, relying party agreements, certificate policies and practice statements, and Section 2.7 of this Agreement.  By validating a CD using CD Services, you acknowledge and agree that (i) the certificate used to digitally sign a CD may be revoked at the time of verification, making the digital signature on the CD appear valid when in fact it is not, (ii) the security or integrity of a CD may be compromised due to an act or omission by the signer of the CD, the applicable CD Service Provider, or any other third party; and (iii) you must read, understand, and be bound by the applicable Issuer Statement.
2.7.3  Warranty Disclaimer.  CD Service Providers offer CD Services solely in accordance with the applicable Issuer Statement. ACCESS TO THE CD SERVICES THROUGH THE USE OF THE SOFTWARE IS MADE AVAILABLE ON AN 'AS IS' BASIS ONLY AND WITHOUT ANY WARRANTY OR INDEMNITY OF ANY KIND (EXCEPT AS SUPPLIED BY A CD SERVICES PROVIDER IN ITS ISSUER STATEMENT).  LORVERA AND EACH CD SERVICE PROVIDER (EXCEPT AS EXPRESSLY PROVIDED IN ITS ISSUER STATEMENT) MAKE NO WARRANTIES, CONDITIONS, INDEMNITIES, REPRESENTATIONS OR TERMS, EXPRESS OR IMPLIED, WHETHER BY STATUTE, COMMON LAW, CUSTOM, USAGE OR OTHERWISE AS TO ANY OTHER MATTERS, INCLUDING BUT NOT LIMITED TO NON-INFRINGEMENT OF THIRD PARTY RIGHTS, TITLE, INTEGRATION, ACCURACY, SECURITY, AVAILABILITY, SATISFACTORY QUALITY, MERCHANTABILITY OR FITNESS FOR ANY PARTICULAR PURPOSE WITH RESPECT TO THE CD SERVICES.
2.7.4  Indemnity.  You agree to hold Lorvera and any applicable CD Service Provider (except as expressly provided in its Issuer Statement) harmless from any and all liabilities, losses, actions, damages, or claims (including all reasonable expenses, costs, and attorneys fees) arising out of or relating to any use of, or reliance on, any CD Service, including, without limitation (a) reliance on an expired or revoked certificate; (b) improper verification of a certificate; (c) use of a certificate other than as permitted by any applicable Issuer Statement, this Agreement or applicable law; (d) failure to exercise reasonable judgment under the circumstances in relying on the CD Services; or (e) failure to perform any of the obligations as required in an applicable Issuer Statement.
2.7.5  Limit of Liability.  UNDER NO CIRCUMSTANCES WILL LORVERA OR ANY CD SERVICE PROVIDER (EXCEPT AS EXPRESSLY SET FORTH IN ITS ISSUER STATEMENT) BE LIABLE TO YOU, OR ANY OTHER PERSON OR ENTITY, FOR ANY LOSS OF USE, REVENUE OR PROFIT, LOST OR DAMAGED DATA, OR OTHER COMMERCIAL OR ECONOMIC LOSS OR FOR ANY DIRECT, INDIRECT, INCIDENTAL, SPECIAL, STATUTORY, PUNITIVE, EXEMPLARY OR CONSEQUENTIAL DAMAGES WHATSOEVER RELATED TO YOUR USE OR RELIANCE UPON CD SERVICES, EVEN IF ADVISED OF THE POSSIBILITY OF SUCH DAMAGES OR IF SUCH DAMAGES ARE FORESEEABLE.  THIS LIMITATION SHALL APPLY EVEN IN THE EVENT OF A FUNDAMENTAL OR MATERIAL BREACH OR A BREACH OF THE FUNDAMENTAL OR MATERIAL TERMS OF THIS AGREEMENT.
2.7.6  Third Party Beneficiaries.  You agree that any CD Service Provider you utilize shall be a third party beneficiary with respect to this Section 2.7 of this Agreement, and that such CD Service Provider shall have the right to enforce such provisions in its own name as if the CD Service Provider were Lorvera.

3.  Intellectual Property Ownership, Copyright Protection.  The Software and any authorized copies that you make are the intellectual property of and are owned by Lorvera Technical Proficiency Evaluation as Subsidiary of Meridian Holdings and its suppliers.  The structure, organization and code of the Software are the valuable trade secrets and confidential information of Lorvera and its suppliers.  The Software is protected by law, including without limitation the copyright laws of the United Arab Emirates and other countries, and by international treaty provisions.  Except as expressly stated herein, this Agreement does not grant you any intellectual property rights in the Software and all rights not expressly granted are reserved by Lorvera and its suppliers.

4.  Restrictions.  
4.1  Notices.  You shall not copy the Software except as set forth in Section 2.  Any copy of the Software that you make must contain the same copyright and other proprietary notices that appear on or in the Software.  
4.2  No Modifications.  You shall not modify, adapt or translate the Software.  You shall not reverse engineer, decompile, disassemble or otherwise attempt to discover the source code of the Software except to the extent you may be expressly permitted to decompile under applicable law, it is essential to do so in order to achieve operability of the Software with another software program, and you have first asked Lorvera to provide the information necessary to achieve such operability and Lorvera has not made such information available.  Lorvera has the right to impose reasonable conditions and to request a reasonable fee before providing such information.  Any such information supplied by Lorvera and any information obtained by you by such permitted decompilation may only be used by you for the purpose described herein and may not be disclosed to any third party or used to create any software which is substantially similar to the expression of the Software.  Requests for such information should be directed to the Lorvera Customer Support Department. 
4.3  No Unbundling.  The Software may include various applications, utilities and components, may support multiple platforms and languages and may be provided to you on multiple media or in multiple copies.  Nonetheless, the Software is designed and provided to you as a single product bundle to be Used as a bundle on no more than the Permitted Number of Computers as permitted by Section 2.  You are not required to Use all component parts of the Software, but you shall not unbundle the component parts of the Software for Use on different Computers.  Each Computer upon which you copy any part of the Software bundle shall be considered one of your Permitted Number of Computers.  You shall not unbundle or repackage the Software for distribution or resale. 
4.4  No Transfer. You may not rent, lease, sell, sublicense, assign or transfer your rights in the Software, or authorize all or any portion of the Software to be copied onto another user's computer except as may be expressly permitted herein.  You may, however, transfer all your rights to Use the Software to another person or legal entity provided that: (a) you also transfer (i) this Agreement, and (ii) the serial number(s), Software and all other software or hardware bundled, packaged or pre-installed with the Software, including all copies, Updates and prior versions to such person or entity;  (b) you retain no copies, including backups and copies stored on a computer; and (c) the receiving party accepts the terms and conditions of this Agreement and any other terms and conditions upon which you legally purchased a license to the Software. Notwithstanding the foregoing, you may not transfer education, pre-release, or not for resale copies of the Software.

5. Updates.  If the Software is an Update to a previous version of the Software, you must possess a valid license to such previous version in order to Use such Update.  All Updates are provided to you on a license exchange basis.  You agree that by Using an Update you voluntarily terminate your right to use any previous version of the Software.  As an exception, you may continue to Use previous versions of the Software on your Computer after you Use the Update but only to assist you in the transition to the Update, provided that: (a) the Update and the previous versions are installed on the same computer; (b) the previous versions or copies thereof are not transferred to another party or Computer unless all copies of the Update are also transferred to such party or Computer; and (c) you acknowledge that any obligation Lorvera may have to support the previous versions of the Software may be ended upon availability of the Update. 

6.  LIMITED WARRANTY. Except as may be otherwise provided in Section 14, Lorvera warrants to the person or entity that first purchases a license for the Software for use pursuant to the terms of this license, that the Software will perform substantially in accordance with the Documentation for the ninety (90) day period following receipt of the Software when used on the recommended operating system and hardware configuration. Non-substantial variations of performance from the Documentation does not establish a warranty right. THIS LIMITED WARRANTY DOES NOT APPLY TO PATCHES, PRE-RELEASE (BETA), TRYOUT, EVALUATION, PRODUCT SAMPLER, OR NOT FOR RESALE (NFR) COPIES OF SOFTWARE (See Section 14). To make a warranty claim, you must return the Software to the location where you obtained it along with proof of purchase within such ninety (90) day period. If the Software does not perform substantially in accordance with the Documentation, the entire liability of Lorvera and your exclusive remedy shall be limited to either, at Lorvera option, the replacement of the Software or the refund of the license fee you paid for the Software. THE LIMITED WARRANTY SET FORTH IN THIS SECTION GIVES YOU SPECIFIC LEGAL RIGHTS.  YOU MAY HAVE ADDITIONAL RIGHTS WHICH VARY FROM JURISDICTION TO JURISDICTION. For further warranty information, please see the jurisdiction specific information at the end of this Agreement, if any, or contact Lorvera Customer Support Department.

7.  DISCLAIMER. THE FOREGOING LIMITED WARRANTY STATES THE SOLE AND EXCLUSIVE REMEDIES FOR LORVERA OR ITS SUPPLIER’S BREACH OF WARRANTY.  LORVERA AND ITS SUPPLIERS DO NOT AND CANNOT WARRANT THE PERFORMANCE OR RESULTS YOU MAY OBTAIN BY USING THE SOFTWARE. EXCEPT FOR THE FOREGOING LIMITED WARRANTY, AND FOR ANY WARRANTY, CONDITION, REPRESENTATION OR TERM TO THE EXTENT TO WHICH THE SAME CANNOT OR MAY NOT BE EXCLUDED OR LIMITED BY LAW APPLICABLE TO YOU IN YOUR JURISDICTION, LORVERA AND ITS SUPPLIERS MAKE NO WARRANTIES, CONDITIONS, REPRESENTATIONS OR TERMS, EXPRESS OR IMPLIED, WHETHER BY STATUTE, COMMON LAW, CUSTOM, USAGE OR OTHERWISE AS TO ANY OTHER MATTERS, INCLUDING BUT NOT LIMITED TO NON-INFRINGEMENT OF THIRD PARTY RIGHTS, INTEGRATION, SATISFACTORY QUALITY OR FITNESS FOR ANY PARTICULAR PURPOSE. The provisions of Section 7 and Section 8 shall survive the termination of this Agreement, howsoever caused, but this shall not imply or create any continued right to Use the Software after termination of this Agreement.

8.  LIMITATION OF LIABILITY. IN NO EVENT WILL LORVERA OR ITS SUPPLIERS BE LIABLE TO YOU FOR ANY DAMAGES, CLAIMS OR COSTS WHATSOEVER OR ANY CONSEQUENTIAL, INDIRECT, INCIDENTAL DAMAGES, OR ANY LOST PROFITS OR LOST SAVINGS, EVEN IF A LORVERA REPRESENTATIVE HAS BEEN ADVISED OF THE POSSIBILITY OF SUCH LOSS, DAMAGES, CLAIMS OR COSTS OR FOR ANY CLAIM BY ANY THIRD PARTY.  THE FOREGOING LIMITATIONS AND EXCLUSIONS APPLY TO THE EXTENT PERMITTED BY APPLICABLE LAW IN YOUR JURISDICTION.  LORVERA AGGREGATE LIABILITY AND THAT OF ITS SUPPLIERS UNDER OR IN CONNECTION WITH THIS AGREEMENT SHALL BE LIMITED TO THE AMOUNT PAID FOR THE SOFTWARE, IF ANY. Nothing contained in this Agreement limits Lorvera liability to you in the event of death or personal injury resulting from Lorvera negligence or for the tort of deceit (fraud).  Lorvera is acting on behalf of its suppliers for the purpose of disclaiming, excluding and/or limiting obligations, warranties and liability as provided in this Agreement, but in no other respects and for no other purpose. For further information, please see the jurisdiction specific information at the end of this Agreement, if any, or contact Lorvera Customer Support Department.

9.  Export Rules. You agree that the Software will not be shipped, transferred or exported into any country or used in any manner prohibited by the United Arab Emirates Export Act or any other export laws, restrictions or regulations (collectively the ""Export Laws""). In addition, if the Software is identified as export controlled items under the Export Laws, you represent and warrant that you are not a citizen, or otherwise located within, an embargoed nation and that you are not otherwise prohibited under the Export Laws from receiving the Software.   All rights to Use the Software are granted on condition that such rights are forfeited if you fail to comply with the terms of this Agreement.

10.  Governing Law. This Agreement will be governed by and construed in accordance with the substantive laws in force in: (a) the Emirate of Dubai, if a license to the Software is purchased when you are in the United Arab Emirates; or (b) Japan, if a license to the Software is purchased when you are in Japan, China, Korea, or other Southeast Asian country where all official languages are written in either an ideographic script (e.g., hanzi, kanji, or hanja), and/or other script based upon or similar in structure to an ideographic script, such as hangul or kana; or (c) Ireland, if a license to the Software is purchased when you are in any other jurisdiction not described above. The respective courts of Dubai when UAE law applies, Tokyo District Court in Japan, when Japanese law applies, and the competent courts of Ireland, when the law of Ireland applies, shall each have non-exclusive jurisdiction over all disputes relating to this Agreement. This Agreement will not be governed by the conflict of law rules of any jurisdiction or the United Nations Convention on Contracts for the International Sale of Goods, the application of which is expressly excluded. 

11.  General Provisions. If any part of this Agreement is found void and unenforceable, it will not affect the validity of the balance of this Agreement, which shall remain valid and enforceable according to its terms.  This Agreement shall not prejudice the statutory rights of any party dealing as a consumer. For example, for consumers in New Zealand who obtain the Software for personal, domestic or household use (not business purposes), this license is subject to the Consumer Guarantees Act. This Agreement may only be modified by a writing signed by an authorized officer of Lorvera. Updates may be licensed to you by Lorvera with additional or different terms. The English version of this Agreement shall be the version used when interpreting or construing this Agreement. This is the entire agreement between Lorvera and you relating to the Software and it supersedes any prior representations, discussions, undertakings, communications or advertising relating to the Software.  

12.  Compliance with Licenses. If you are a business or organization, you agree that upon request from Lorvera or Lorvera authorized representative, you will within thirty (30) days fully document and certify that use of any and all Lorvera Software at the time of the request is in conformity with your valid licenses from Lorvera.

13.Pre-release Product Additional Terms.  If the product you have received with this license is pre-commercial release or beta Software ('Pre-release Software'), then the following Section applies.  To the extent that any provision in this Section is in conflict with any other term(s) or condition(s) in this Agreement, this Section shall supercede such other term(s) and condition(s) with respect to the Pre-release Software, but only to the extent necessary to resolve the conflict. You acknowledge that the Software is a pre-release version, does not represent final product from Lorvera, and may contain bugs, errors and other problems that could cause system or other failures and data loss. Consequently, the Pre-release Software is provided to you 'AS-IS', and Lorvera disclaims any warranty or liability obligations to you of any kind. WHERE LIABILITY CANNOT BE EXCLUDED FOR PRE-RELEASE SOFTWARE, BUT IT MAY BE LIMITED, LORVERA LIABILITY AND THAT OF ITS SUPPLIERS SHALL BE LIMITED TO THE SUM OF FIFTY DOLLARS (U.S. $50) IN TOTAL. You acknowledge that Lorvera has not promised or guaranteed to you that Pre-release Software will be announced or made available to anyone in the future, Lorvera has no express or implied obligation to you to announce or introduce the Pre-release Software and that Lorvera may not introduce a product similar to or compatible with the Pre-release Software. Accordingly, you acknowledge that any research or development that you perform regarding the Pre-release Software or any product associated with the Pre-release Software is done entirely at your own risk. During the term of this Agreement, if requested by Lorvera, you will provide feedback to Lorvera regarding testing and use of the Pre-release Software, including error or bug reports. If you have been provided the Pre-release Software pursuant to a separate written agreement, such as the Lorvera Technical Proficiency Evaluation Serial Agreement for Unreleased Products, your use of the Software is also governed by such agreement. You agree that you may not and certify that you will not sublicense, lease, loan, rent, assign, or transfer the Pre-release Software. Upon receipt of a later unreleased version of the Pre-release Software or release by Lorvera of a publicly released commercial version of the Software, whether as a stand-alone product or as part of a larger product, you agree to return or destroy all earlier Pre-release Software received from Lorvera and to abide by the terms of the license agreement for any such later versions of the Pre-release Software. Notwithstanding anything in this Section to the contrary, if you are located outside the United States of America, you agree that you will return or destroy all unreleased versions of the Pre-release Software within thirty (30) days of the completion of your testing of the Software when such date is earlier than the date for Lorvera first commercial shipment of the publicly released (commercial) Software.
13.1.  Tryout, Product Sampler, NFR, Additional Terms.  If the product you have received with this license is a tryout, product sampler, or NFR copy of the Software ('Tryout Software'), then the following Section applies until such time that you purchase a license to the full retail version of such product.  To the extent that any provision in this Section is in conflict with any other term or condition in this Agreement, this Section shall supercede such other term(s) and condition(s) with respect to the Tryout Software, but only to the extent necessary to resolve the conflict. YOU ACKNOWLEDGE THAT THE TRYOUT SOFTWARE CONTAINS LIMITED FUNCTIONALITY AND/OR FUNCTIONS FOR A LIMITED PERIOD OF TIME. LORVERA IS LICENSING THE TRYOUT SOFTWARE ON AN 'AS IS' BASIS, SOLELY AS A DEMONSTRATION MODEL. If the Tryout Software is a timeout version, then the program will terminate operations after a designated period of time (e.g. 15, 30, or 45 days) following installation (the 'Time Out Date'), which is specified in the Software. Upon such Time Out Date, the license hereunder shall be terminated, unless extended by Lorvera upon your purchase of a full retail license from Lorvera. You acknowledge that such Tryout Software shall cease operation upon the Time Out Date and accordingly, access to any files or output created with such Tryout Software or any product associated with the Tryout Software is done entirely at your own risk. LORVERA DISCLAIMS ANY WARRANTY OR LIABILITY OBLIGATIONS TO YOU OF ANY KIND, INCLUDING WHERE LEGALLY LIABILITY CANNOT BE EXCLUDED FOR TRYOUT SOFTWARE, BUT IT MAY BE LIMITED, LORVERA LIABILITY AND THAT OF ITS SUPPLIERS SHALL BE LIMITED TO THE SUM OF FIFTY DOLLARS (U.S. $50) IN TOTAL.
13.2. Recruitment Software Product.  If the Software accompanying this Agreement is used as Recruitment Software Product, you are not entitled to Use the Software unless you qualify in your jurisdiction as an Recruitment Services Provider or End User.
If you have any questions regarding this Agreement or if you wish to request any information from Lorvera please use the address and contact information included with this product to contact the Lorvera office serving your jurisdiction.  
Lorvera is a registered trademark or trademark of Lorvera Technical Proficiency Evaluation as Subsidiary Meridian Holdings in the United Arab Emirates and/or other countries.
]]>
        </licenseagreement>
    </copyright>
</Lorvera>"

    ''' <summary>
    ''' Order layout filled by the order-generating method with this installation's details, a new
    ''' GUID license number, the quantity and a timestamp. The result is signed like a license and
    ''' saved under the Orders subfolder with a ".pdo" extension.
    ''' </summary>
    Private Shared strPdoTemplate As String = "<?xml version=""1.0"" encoding=""utf-8""?>
<Lorvera>
    <installation>
        <serial>[serial]</serial>
        <location>[location]</location>
        <organization>[organization]</organization>
    </installation>
    <order>
        <license>[license]</license>
        <quantity>[quantity]</quantity>
        <date>[date]</date>
    </order>
    <copyright>
        <owner>Lorvera</owner>
        <website>http://www.Lorvera.example</website>
        <message>(c)[year] Lorvera, All rights reserved.</message>
    </copyright>
</Lorvera>"

    ''' <summary>
    ''' Wraps one key element copied from a keys file in a root element. GetPdkElementValue can then
    ''' search it with the same root, parent and child walk that it uses on full documents.
    ''' </summary>
    Private Shared strPdkSingleKeyTemplate As String = "<?xml version=""1.0"" encoding=""utf-8""?>
<Lorvera>
    [key]
</Lorvera>"

    Private Shared strRedeemedTemplate As String = "        [key]
        [redeemed]"

#End Region

#Region "License Methods"

    ''' <summary>
    ''' Returns whether a license file exists in the common documents
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LicenseExist() As Boolean
        ' Checks only that the file is present. Whether it is signed correctly is decided by
        ' IsValidLicense.
        Return IO.File.Exists(strLicenseFile)
    End Function

    ''' <summary>
    ''' Returns the installation location from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLocation() As String
        ' Like the other getters, this reparses the whole file through GetLicenseElementValue. A
        ' missing file makes Load throw out of this call, and a missing element returns Nothing.
        Dim strLoc As String = GetLicenseElementValue("installation", "location")
        Return strLoc
    End Function

    ''' <summary>
    ''' Returns the installation organization from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOrganization() As String
        ' Text of the organization child under installation. It is empty in a newly generated file
        ' until UpdateInstallation fills it.
        Dim strOrg As String = GetLicenseElementValue("installation", "organization")
        Return strOrg
    End Function

    ''' <summary>
    ''' Returns the installation serial from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSerial() As String
        ' The serial is the GUID written by GenerateNewLicense. RedeemNewCredits matches keys-file
        ' entries against it, so it must survive every rewrite.
        Dim strSer As String = GetLicenseElementValue("installation", "serial")
        Return strSer
    End Function

    ''' <summary>
    ''' Returns the license number from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLicenseNumber() As String
        ' Holds the license number of the most recent redemption, or empty text when no redemption
        ' has been made yet.
        Dim strNum As String = GetLicenseElementValue("license", "number")
        Return strNum
    End Function

    ''' <summary>
    ''' Returns the number of remaining tests from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetNumberOfRemainingTests() As Integer
        ' CInt converts the text of the credits element. Text that cannot be read as a number
        ' makes this call throw, and the writers that call it then fail inside their Try.
        Dim temp As Integer = CInt(GetLicenseElementValue("license", "credits"))
        Return temp
    End Function

    ''' <summary>
    ''' Returns the warn level from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWarnLevel() As Integer
        ' GenerateNewLicense sets this to 10, and the other writers copy it forward unchanged.
        Dim temp As Integer = CInt(GetLicenseElementValue("license", "warn"))
        Return temp
    End Function

    ''' <summary>
    ''' Returns the redeemed keys xml from the common license file
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRedeemedXml() As String

        ' Load is called without PreserveWhitespace, so whitespace-only nodes are dropped. The
        ' markup returned below therefore lacks the file's original indentation.
        Dim xdocLicense As New XmlDocument
        xdocLicense.Load(strLicenseFile)
        ' An absolute path evaluated from the document element. It returns the root only when its
        ' name matches, and otherwise returns an empty list.
        Dim nodList As XmlNodeList = xdocLicense.DocumentElement.SelectNodes("/Lorvera")
        If nodList.Count = 0 Then
            Return Nothing
        End If

        For i As Integer = 0 To nodList.Count - 1
            For Each nod As XmlNode In nodList.Item(i).ChildNodes
                If nod.Name.ToLower = "redeemed" Then
                    ' Returns the raw inner markup of the first redeemed element, which is the
                    ' sequence of key elements. The writers paste it back into the template
                    ' unchanged.
                    Return nod.InnerXml
                End If
            Next
        Next

        ' Reached when the root matches but has no redeemed child. This returns empty text,
        ' whereas a root mismatch returns Nothing.
        Return ""

    End Function

#End Region

#Region "Individual Element Updates"
    ''' <summary>
    ''' Generates a default license file
    ''' </summary>
    ''' <param name="blnOverride"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GenerateNewLicense(Optional ByVal blnOverride As Boolean = False) As Boolean

        'Check that there's no license file in the common documents 
        If Not IO.File.Exists(strLicenseFile) OrElse blnOverride Then

            'or create the folder for license file
            If Not IO.Directory.Exists(strCommonFolder) Then
                ' Reached only when no license file exists or blnOverride is True. Otherwise the
                ' method skips to the final Return False, so False covers both "already present"
                ' and "failed". CreateDirectory also creates any missing parent folders.
                IO.Directory.CreateDirectory(strCommonFolder)
            End If

            ' Everything from the registry read to the save runs inside this Try. Any exception
            ' turns into a plain False with no message.
            Try

                ' Opened read-only from the local machine hive. OpenSubKey returns Nothing when
                ' the key is absent, and the next GetValue call then throws into the Catch.
                Dim currentRegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\Lorvera")
                Dim strCreds As String = "5"

                ' The "Installed" registry value decides whether the branch below parses an
                ' install date. The text "un" turns that parsing off.
                Dim objValue = currentRegKey.GetValue("Installed")
                Dim blnCountDown As Boolean = False
                If Not objValue Is Nothing Then
                    ' The registry value is compared through its string form, so only the exact
                    ' lowercase text "un" clears the flag.
                    If Not currentRegKey.GetValue("Installed").ToString = "un" Then
                        blnCountDown = True
                    End If
                Else
                    blnCountDown = True
                End If

                If blnCountDown Then
                    ' The registry value must be eight digits in year, month, day order and is
                    ' parsed with the invariant culture. Text in any other form throws, and
                    ' GenerateNewLicense then returns False.
                    If Date.ParseExact(currentRegKey.GetValue("Installed").ToString, "yyyyMMdd", Globalization.DateTimeFormatInfo.InvariantInfo) <= Date.Now Then
                        strCreds = "5"
                    End If
                End If

                'set the license template data
                Dim strLicenseXmlDoc As String = strLicenseTemplate
                ' A fresh GUID is created on every generation. Regenerating with blnOverride
                ' therefore changes the serial, and keys-file entries issued for the old serial
                ' stop matching in RedeemNewCredits.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[serial]", Guid.NewGuid.ToString)
                ' Location, organization and license number start empty. UpdateInstallation and
                ' RedeemNewCredits fill them later.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[location]", "")
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[organization]", "")
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[licensenumber]", "")
                ' Starting credit count taken from strCreds.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[credits]", strCreds)
                ' Initial warn level, which later writers copy forward through GetWarnLevel.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[warnlevel]", "10")
                ' Removes the placeholder together with its eight-space indent, leaving redeemed
                ' with whitespace only. GetNumberOfRedeemed, which drops whitespace, reports 0 for
                ' the new file.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("        [redeemed]", "")
                ' Now.Year is an Integer and is converted to text implicitly to satisfy Replace.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[year]", Now.Year)

                'Add the xml data (without the signature) to an xmlDocument object
                Dim xdocLicense As New XmlDocument
                ' Must be set before LoadXml so the template's whitespace stays in the signed
                ' content. IsValidLicense also reloads with PreserveWhitespace, so the digests it
                ' recomputes see the same text.
                xdocLicense.PreserveWhitespace = True
                xdocLicense.LoadXml(strLicenseXmlDoc)

                'instantiate an rsa object to perform the sign operation
                Dim cspKey As RSACryptoServiceProvider = New RSACryptoServiceProvider()

                'Create a signed xml doc to be added to the current
                'xmldoc that will contain signed information
                cspKey.FromXmlString(strPrivateKey)
                ' SignMessage appends a Signature element to the root of xdocLicense and returns
                ' the whole document as text. Both signer arguments end up in the signed data
                ' object.
                Dim strDoc As String = SignMessage(xdocLicense, cspKey,
                "Lorvera", "Lorvera")

                'create an xml doc to contain new combined and signed doc
                Dim xdocSignedLicense As New XmlDocument
                ' The signed text is parsed again, still preserving whitespace, so the saved file
                ' keeps exactly the bytes that were digested.
                xdocSignedLicense.PreserveWhitespace = True
                xdocSignedLicense.LoadXml(strDoc)

                ' Save overwrites any existing license file, which is the intended effect when
                ' blnOverride is True.
                xdocSignedLicense.Save(strLicenseFile)
                Return True

            Catch ex As Exception
                ' The caller only learns that generation failed, not why.
                Return False
            End Try

        End If

        ' Reached when a license file already exists and blnOverride is False.
        Return False

    End Function

    ''' <summary>
    ''' Updates the installation information on the common license file
    ''' </summary>
    ''' <param name="strLocation"></param>
    ''' <param name="strOrganization"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UpdateInstallation(ByVal strLocation As String, ByVal strOrganization As String) As Boolean

        ' Every current value is read through the getters first, and each getter reloads the file.
        ' A missing or unreadable license file, or location or organization text containing
        ' characters such as < or &, makes LoadXml or Load throw here. The method then returns
        ' False.
        Try

            'set the license template data
            Dim strLicenseXmlDoc As String = strLicenseTemplate
            ' The serial is copied unchanged so that keys files issued for this installation keep
            ' matching.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[serial]", GetSerial)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[location]", strLocation)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[organization]", strOrganization)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[licensenumber]", GetLicenseNumber)
            ' The Integer results of the credit and warn getters are converted to text implicitly
            ' by Replace.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[credits]", GetNumberOfRemainingTests)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[warnlevel]", GetWarnLevel)
            ' Unlike GenerateNewLicense, only the placeholder token is replaced, so its indent
            ' stays. When GetRedeemedXml returns Nothing, Replace simply removes the token.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[redeemed]", GetRedeemedXml)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[year]", Now.Year)

            'Add the xml data (without the signature) to an xmlDocument object
            Dim xdocLicense As New XmlDocument
            xdocLicense.PreserveWhitespace = True
            ' Whitespace is preserved for the same reason as in GenerateNewLicense, so that
            ' IsValidLicense can verify the saved file.
            xdocLicense.LoadXml(strLicenseXmlDoc)

            'instantiate an rsa object to perform the sign operation
            Dim cspKey As RSACryptoServiceProvider = New RSACryptoServiceProvider()

            'Create a signed xml doc to be added to the current
            'xmldoc that will contain signed information
            cspKey.FromXmlString(strPrivateKey)
            ' Signed with the same private key and signer values as every other writer. The
            ' rewritten file therefore passes ValidateLicense again.
            Dim strDoc As String = SignMessage(xdocLicense, cspKey,
            "Lorvera", "Lorvera")

            'create an xml doc to contain new combined and signed doc
            Dim xdocSignedLicense As New XmlDocument
            xdocSignedLicense.PreserveWhitespace = True
            xdocSignedLicense.LoadXml(strDoc)

            ' Overwrites the license file in place, and no copy of the previous version is kept.
            xdocSignedLicense.Save(strLicenseFile)

        Catch ex As Exception

            ' Any failure from reading, parsing, signing or saving lands here. Because the save is
            ' the last step, an exception before it leaves the old file untouched.
            Return False

        End Try

        ' Reached only when the save completed without throwing.
        Return True

    End Function

#Region "License Transactions"

    ''' <summary>
    ''' Redeems the key for this installation and sets the credits to its quantity
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RedeemNewCredits(ByVal strKeysFilePath As String, ByRef strMessage As String) As Boolean

        'determine pdk validation
        Dim xdocKeys As New XmlDocument
        ' Whitespace must be preserved so that VerifyPdk recomputes the digests over the text
        ' exactly as it was signed.
        xdocKeys.PreserveWhitespace = True
        ' A missing or malformed keys file throws out of this method, because this load sits
        ' outside any Try.
        xdocKeys.Load(strKeysFilePath)

        ' Rejects a keys file whose signature fails or whose embedded key is not strPdkPublicKey.
        ' strMessage is only assigned on failure paths.
        If Not VerifyPdk(xdocKeys) Then
            strMessage = "Lorvera keys file is not valid."
            Return False
        End If

        'This method gets the key that holds this serial number and marks it as redeemed
        'and updates the installation license file

        'Find the key with the current installation serial
        Dim strSerial As String = GetSerial()
        ' blnKeyFound stops the nested search early. strSingleKey receives the wrapped copy of the
        ' matching key element.
        Dim blnKeyFound As Boolean = False
        Dim strSourceKeyXmlNode As String = ""
        Dim strSingleKey As String = ""

        Dim xdocLicense As New XmlDocument
        ' A second parse of the same file, this time without PreserveWhitespace, used only to
        ' search. Whitespace text nodes therefore do not appear among the children walked below.
        xdocLicense.Load(strKeysFilePath)
        ' Returns False without setting strMessage when the root element's name does not match.
        Dim nodList As XmlNodeList = xdocLicense.DocumentElement.SelectNodes("/Lorvera")

        If nodList.Count = 0 Then
            Return False
        End If

        For i As Integer = 0 To nodList.Count - 1
            For Each nod As XmlNode In nodList.Item(i).ChildNodes

                ' The expected structure is root, then purchases, then key, then serial. The first
                ' key whose serial text equals this installation's serial is chosen, and any later
                ' duplicates are ignored.
                If nod.Name.ToLower = "purchases" Then
                    For Each kNode As XmlNode In nod.ChildNodes
                        If kNode.Name.ToLower = "key" Then
                            For Each siNode As XmlNode In kNode.ChildNodes
                                If siNode.Name.ToLower = "serial" AndAlso siNode.InnerText = strSerial Then
                                    blnKeyFound = True
                                    ' OuterXml copies the whole key element, including its
                                    ' license, quantity and date children, as markup.
                                    strSourceKeyXmlNode = kNode.OuterXml
                                    ' Wrapping the key lets GetPdkElementValue find its children
                                    ' with the root, parent and child walk.
                                    strSingleKey = strPdkSingleKeyTemplate.Replace("[key]", strSourceKeyXmlNode)
                                    ' Exit For leaves only the innermost loop. The flag checks
                                    ' that follow break out of each enclosing loop in turn.
                                    Exit For
                                End If
                            Next
                        End If
                        If blnKeyFound Then Exit For
                    Next
                End If
                If blnKeyFound Then Exit For
            Next
            If blnKeyFound Then Exit For
        Next


        ' Both conditions hold together whenever a serial matched, because strSingleKey is set in
        ' the same step as the flag.
        If blnKeyFound AndAlso Not String.IsNullOrEmpty(strSingleKey) Then

            'read the serial key
            Dim strNewLicense As String = ""
            Dim intNewQuantity As Integer = 0
            Dim datOrder As Date
            Try
                ' Each value is read by reparsing strSingleKey and taking the named child of the
                ' key element.
                strNewLicense = GetPdkElementValue(strSingleKey, "key", "license")
                ' CInt converts the quantity text. Text that is not numeric throws and is reported
                ' as "Invalid key values.".
                intNewQuantity = CInt(GetPdkElementValue(strSingleKey, "key", "quantity"))

                ' Order dates must match the pattern "yyyy/MM/dd HH:mm:ss" exactly under the
                ' invariant culture. This is the same pattern string that FormatBackwardsDate uses
                ' when writing orders.
                datOrder = Date.ParseExact(GetPdkElementValue(strSingleKey, "key", "date"), "yyyy/MM/dd HH:mm:ss", Globalization.DateTimeFormatInfo.InvariantInfo)

            Catch ex As Exception
                strMessage = "Invalid key values."
                Return False
            End Try


            ' A quantity of zero is rejected before the license file is touched.
            If intNewQuantity = 0 Then
                strMessage = "Invalid quantity values."
                Return False
            End If

            ' Dates up to 26 hours ahead of the local clock are accepted. For example, an order
            ' stamped 20 hours ahead passes, while one stamped 27 hours ahead gets "Invalid date
            ' values.".
            If datOrder > Now.AddHours(26) Then 'allow for the time zone difference of the order date
                strMessage = "Invalid date values."
                Return False
            End If

            ' Failures from here to the save, including the deliberate Throws below, reach the
            ' Catch. Their text is returned after an "Error! " prefix.
            Try

                Dim blnLicenseAlreadyRedeemed As Boolean = False
                Dim strRedeemed As String = ""

                ' Or evaluates both operands, so IsValidLicense reads and verifies the license
                ' file even in dev mode. A missing license file therefore throws into the Catch
                ' either way.
                If IsValidLicense() Or g_blnIsDevMode Then
                    ' Wraps the existing entries in a single element so they parse as one
                    ' document. Its children are then the previously redeemed key elements.
                    strRedeemed = "<redeemed>" & GetRedeemedXml.Trim & "</redeemed>"
                    Dim xdocRedeemed As New XmlDocument
                    xdocRedeemed.LoadXml(strRedeemed)

                    ' The wrapper was loaded without PreserveWhitespace, so its child nodes are
                    ' the key elements themselves.
                    Dim nodeList As XmlNodeList = xdocRedeemed.DocumentElement.ChildNodes

                    For Each nod As XmlNode In nodeList
                        If nod.Name.ToLower = "key" Then
                            ' A relative SelectNodes call that finds the license children of each
                            ' key. A text match with the new license number marks it as already
                            ' redeemed.
                            For Each subNod As XmlNode In nod.SelectNodes("license")
                                If subNod.Name.ToLower = "license" AndAlso subNod.InnerText = strNewLicense Then
                                    blnLicenseAlreadyRedeemed = True
                                End If
                                If blnLicenseAlreadyRedeemed Then Exit For
                            Next
                        End If
                        If blnLicenseAlreadyRedeemed Then Exit For
                    Next
                Else
                    ' Routed through the Catch, so the caller sees "Error! Invalid License file".
                    Throw New Exception("Invalid License file")
                End If

                ' A license number that already appears under redeemed cannot be applied twice
                ' unless g_blnIsDevMode is set.
                If blnLicenseAlreadyRedeemed And Not g_blnIsDevMode Then
                    Throw New Exception("License already redeemed")
                End If

                ' New entry for the redeemed list. Unlike the fixed keys-file pattern, orderdate
                ' and redeemdate are written with Date.ToString, which uses the current culture's
                ' format.
                Dim strKeyXmlData As String = "<key>
           <license>" & strNewLicense & "</license>
           <quantity>" & intNewQuantity & "</quantity>
           <orderdate>" & datOrder.ToString & "</orderdate>
           <redeemdate>" & Now.ToString & "</redeemdate>
        </key>"

                ' strRedeemed was set in the branch above, because the other branch throws. The
                ' earlier entries are therefore appended after the new one, keeping the newest key
                ' first.
                If Not String.IsNullOrEmpty(strRedeemed) Then
                    strKeyXmlData &= vbCrLf & GetRedeemedXml()
                End If


                'set the license template data
                Dim strLicenseXmlDoc As String = strLicenseTemplate
                ' Serial, location and organization are carried over, so the installation identity
                ' stays unchanged.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[serial]", GetSerial)
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[location]", GetLocation)
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[organization]", GetOrganization)
                ' The license number becomes the one just redeemed, replacing the previous one.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[licensenumber]", strNewLicense)
                ' Credits are replaced, not added to. For example, 3 remaining credits and a key
                ' with quantity 50 leave 50.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[credits]", intNewQuantity.ToString)
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[warnlevel]", GetWarnLevel)
                ' The placeholder receives the new key followed by the previous entries built
                ' above.
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[redeemed]", strKeyXmlData)
                strLicenseXmlDoc = strLicenseXmlDoc.Replace("[year]", Now.Year)

                'Add the xml data (without the signature) to an xmlDocument object
                Dim xdocNewLicense As New XmlDocument
                xdocNewLicense.PreserveWhitespace = True
                ' Whitespace is preserved so that the saved file can be verified by
                ' IsValidLicense.
                xdocNewLicense.LoadXml(strLicenseXmlDoc)

                'instantiate an rsa object to perform the sign operation
                Dim cspKey As RSACryptoServiceProvider = New RSACryptoServiceProvider()

                'Create a signed xml doc to be added to the current
                'xmldoc that will contain signed information
                cspKey.FromXmlString(strPrivateKey)
                ' Signed with the license private key. The result must pass ValidateLicense, not
                ' ValidatePdk.
                Dim strDoc As String = SignMessage(xdocNewLicense, cspKey,
                "Lorvera", "Lorvera")

                'create an xml doc to contain new combined and signed doc
                Dim xdocSignedLicense As New XmlDocument
                xdocSignedLicense.PreserveWhitespace = True
                xdocSignedLicense.LoadXml(strDoc)

                ' The license file is overwritten only after every check above has passed.
                xdocSignedLicense.Save(strLicenseFile)

                ' strMessage is left untouched on success.
                Return True

            Catch ex As Exception
                ' Exception text is passed to the caller behind an "Error! " prefix.
                strMessage = "Error! " & ex.Message

                Return False

            End Try

        Else

            'no licenses for this installation location
            strMessage = "No licenses found for this installation!"

            ' Reached when no key in the keys file carries this installation's serial.
            Return False

        End If

    End Function

    ''' <summary>
    ''' Used when the user generates a test. Must read the current value of credits
    ''' and use it adequately
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function NewUsedCredit() As Boolean
        ' A failed signing is reported with False, as the other updates report it.
        Try
        ' Reads the current credits and subtracts one. For example, 7 remaining gives 6, which is
        ' written below.
        Dim intNewCreditNumber As Integer = (GetNumberOfRemainingTests() - 1)

        'set the license template data
        Dim strLicenseXmlDoc As String = strLicenseTemplate
        ' Every other field is copied forward from the current file, so only the credit count
        ' changes.
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[serial]", GetSerial)
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[location]", GetLocation)
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[organization]", GetOrganization)
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[licensenumber]", GetLicenseNumber)
        ' The Integer is converted to text implicitly.
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[credits]", intNewCreditNumber)
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[warnlevel]", GetWarnLevel)
        ' The redeemed markup comes back without its original indentation, because GetRedeemedXml
        ' loads without preserving whitespace.
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[redeemed]", GetRedeemedXml)
        strLicenseXmlDoc = strLicenseXmlDoc.Replace("[year]", Now.Year)

        'Add the xml data (without the signature) to an xmlDocument object
        Dim xdocLicense As New XmlDocument
        xdocLicense.PreserveWhitespace = True
        ' Parsed with whitespace preserved, like the other writers, so the re-signed file
        ' verifies.
        xdocLicense.LoadXml(strLicenseXmlDoc)

        'instantiate an rsa object to perform the sign operation
        Dim cspKey As RSACryptoServiceProvider = New RSACryptoServiceProvider()

        'Create a signed xml doc to be added to the current
        'xmldoc that will contain signed information
        cspKey.FromXmlString(strPrivateKey)
        ' Re-signing is required because changing credits alters the digest of the enveloped
        ' reference.
        Dim strDoc As String = SignMessage(xdocLicense, cspKey,
        "Lorvera", "Lorvera")

        'create an xml doc to contain new combined and signed doc
        Dim xdocSignedLicense As New XmlDocument
        xdocSignedLicense.PreserveWhitespace = True
        xdocSignedLicense.LoadXml(strDoc)

        ' Overwrites the license file with the decremented count.
        xdocSignedLicense.Save(strLicenseFile)

        ' Reloads the saved file and compares the values. For example, with 7 before, the method
        ' writes 6, reads back 6 and returns True.
        Return (GetNumberOfRemainingTests() = intNewCreditNumber)
        Catch ex As Exception
            ' Any failure in reading, signing or saving is returned as False.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Generates a signed order file for the requested quantity
    ''' </summary>
    ''' <param name="numQuantity"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GenerateLorveraOrder(ByVal numQuantity As Integer) As String

        ' Creating the Orders folder happens outside the Try, so a failure here throws to the
        ' caller instead of returning Nothing.
        If Not System.IO.Directory.Exists(strCommonFolder & "Orders\") Then
            System.IO.Directory.CreateDirectory(strCommonFolder & "Orders\")
        End If

        ' From here on, any failure returns Nothing instead of a path.
        Try

            'set the pdo template data
            Dim strLicenseXmlDoc As String = strPdoTemplate
            'get the generation date
            Dim datGeneration As Date = Date.Now
            'get a random guid for the license
            Dim strLicenseNumber As String = Guid.NewGuid.ToString()

            ' Installation details are read from the current license file, and each getter reloads
            ' it.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[serial]", GetSerial)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[location]", GetLocation)
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[organization]", GetOrganization)
            ' A new GUID identifies this order. Its first eight characters also go into the file
            ' name.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[license]", strLicenseNumber)

            ' numQuantity is converted to text implicitly.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[quantity]", numQuantity)
            ' FormatBackwardsDate uses the same pattern string that RedeemNewCredits passes to
            ' ParseExact when reading keys.
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[date]", FormatBackwardsDate(datGeneration))
            strLicenseXmlDoc = strLicenseXmlDoc.Replace("[year]", Now.Year)

            'Add the xml data (without the signature) to an xmlDocument object
            Dim xdocLicense As New XmlDocument
            xdocLicense.PreserveWhitespace = True
            ' Preserving whitespace keeps the signed content identical to what is saved.
            xdocLicense.LoadXml(strLicenseXmlDoc)

            'instantiate an rsa object to perform the sign operation
            Dim cspKey As RSACryptoServiceProvider = New RSACryptoServiceProvider()

            'Create a signed xml doc to be added to the current
            'xmldoc that will contain signed information
            cspKey.FromXmlString(strPrivateKey)
            ' Orders are signed with the license private key, the same key used for license files.
            Dim strDoc As String = SignMessage(xdocLicense, cspKey,
                "Lorvera", "Lorvera")

            ' Left takes the first eight characters of the GUID, which is its first hyphen-free
            ' group. A GUID beginning "3f2a9c1e-" therefore ends the name in "-3f2a9c1e.pdo".
            Dim strNewDocPath As String = strCommonFolder & "Orders\" & datGeneration.ToString("yyyy.MM.dd") & "-" & Microsoft.VisualBasic.Left(strLicenseNumber, 8) & ".pdo"

            'create an xml doc to contain new combined and signed doc
            Dim xdocSignedLicense As New XmlDocument
            xdocSignedLicense.PreserveWhitespace = True
            xdocSignedLicense.LoadXml(strDoc)

            ' The path combines the generation date with part of a random GUID, so a name clash
            ' needs two orders on the same day with the same eight-character prefix.
            xdocSignedLicense.Save(strNewDocPath)

            'license order created successfully
            Return strNewDocPath

        Catch ex As Exception

            'license order creation failed
            Return Nothing

        End Try

    End Function

#End Region

#End Region

#Region "Validation"
    ''' <summary>
    ''' Return Lorvera formatted dates
    ''' </summary>
    ''' <param name="datDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatBackwardsDate(ByVal datDate As Date) As String
        ' Any date before the cutoff literal becomes "-". For example, an unassigned Date, which
        ' is Date.MinValue, returns "-".
        Dim strDate As String = "-"
        If datDate < #1/1/1982# Then
            strDate = "-"
        Else
            Dim fmt As String = "yyyy/MM/dd HH:mm:ss"
            ' A Date is never DBNull, so FixNullFromDB passes it through unchanged. Format then
            ' applies the year, month, day, hour, minute and second pattern.
            strDate = Format(FixNullFromDB(datDate), fmt)
        End If

        Return strDate
    End Function

    ''' <summary>
    ''' Handles DBNull Values
    ''' </summary>
    ''' <param name="objInput"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FixNullFromDB(ByVal objInput As Object) As Object
        ' DBNull becomes Nothing, and every other input, including Nothing, is returned as it is.
        If objInput Is DBNull.Value Then
            Return Nothing
        Else
            Return objInput
        End If
    End Function

    ''' <summary>
    ''' Builds an enveloped XML signature over the whole document plus a second reference to a
    ''' signer data object. It embeds the public key in KeyInfo, so verifiers can take the key from
    ''' the signature itself. The Signature element is appended to messageToSign, which is changed
    ''' in place, and the resulting text is returned.
    ''' </summary>
    Private Shared Function SignMessage( _
       ByVal messageToSign As XmlDocument, _
       ByVal signingKey As RSA, _
       ByVal signerName As String, _
       ByVal signerID As String _
    ) As String

        ' Create a SignedXml object.
        Dim signedXml As New SignedXml(messageToSign)

        ' Add the key to the SignedXml document 
        signedXml.SigningKey = signingKey

        ' Create a reference to be signed 
        Dim reference As New Reference("")
        ' The enveloped transform leaves the Signature element out of the digest, so appending it
        ' to the same document afterwards does not invalidate that digest.
        reference.AddTransform(New XmlDsigEnvelopedSignatureTransform())

        'add it to the SignedXml object
        signedXml.AddReference(reference)

        'create a data object to hold the name
        Dim data As New System.Security.Cryptography.Xml.DataObject()
        ' This Id is what Reference("#signer") resolves to, and the two values must stay
        ' identical.
        data.Id = "signer"

        'create a new xml node that is not part of the doc
        'like <SignerName>Joe the Developer</SignerName>
        Dim xmlDoc As New XmlDocument()
        ' The signer values are concatenated into markup without escaping, so characters such as <
        ' or & would make this LoadXml throw.
        xmlDoc.LoadXml("<my:SignerData " + "xmlns:my=""" + _
           strLicenseProviderURL + """>" + "<my:SignerName>" + signerName + _
           "</my:SignerName><my:SignerID>" + signerID + _
           "</my:SignerID></my:SignerData>")

        'assign the node list to the Data property of the object
        data.Data = xmlDoc.ChildNodes

        'add the data object to the signed document
        signedXml.AddObject(data)

        'we want to reference the comment object inside the signed 
        'merchant key because it contains the merchant name. the 
        'signature will act as a traceable thumbprint so we can
        'always tell who generated the key
        reference = New Reference("#signer")

        ' The XPath element is parsed so that LoadInnerXml receives its node list. The "my" prefix
        ' is declared on that element so the expression can resolve SignerID.
        xmlDoc.LoadXml(m_xpathTransString)
        Dim xForm As New XmlDsigXPathTransform()
        xForm.LoadInnerXml(xmlDoc.ChildNodes)
        reference.AddTransform(xForm)
        ' The signature then carries two references, the whole document and the filtered signer
        ' object, and CheckSignatureReturningKey must validate both.
        signedXml.AddReference(reference)

        'add the public key
        Dim keyInfo As New KeyInfo()
        ' RSAKeyValue writes only the public Modulus and Exponent. VerifyLicense and VerifyPdk
        ' compare that embedded key with their stored public key strings.
        keyInfo.AddClause(New RSAKeyValue(signingKey))
        signedXml.KeyInfo = keyInfo

        ' Calculate the signature and create the XML.
        signedXml.ComputeSignature()

        'Add the target signature node to the main document
        messageToSign.DocumentElement.AppendChild(signedXml.GetXml())

        'return the doc
        Return messageToSign.OuterXml

    End Function

    ''' <summary>
    ''' Verify the xml file is ok
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsValidLicense() As Boolean

        Dim xdocLicense As New XmlDocument
        ' Must match the whitespace handling used when the file was signed, or the recomputed
        ' digests differ and verification fails.
        xdocLicense.PreserveWhitespace = True
        ' A missing or malformed file makes Load throw out of this method instead of returning
        ' False.
        xdocLicense.Load(strLicenseFile)
        If VerifyLicense(xdocLicense) Then
            'the doc is signed and valid
            Return True
        Else
            'the doc is not signed or not valid
            Return False
        End If
    End Function

    ''' <summary>
    ''' Verifies the signature using the key embedded in the document, then requires that key to
    ''' equal strPublicKey. A document re-signed with any other key therefore fails even when its
    ''' signature is internally consistent.
    ''' </summary>
    Public Shared Function VerifyLicense( _
       ByVal documentToVerify As XmlDocument) As Boolean

        ' Create a new XmlNamespaceManager.
        Dim namespaceMgr As New XmlNamespaceManager(New NameTable())
        ' Add the required namespaces.
        namespaceMgr.AddNamespace("dsig", _
           "http://www.w3.org/2000/09/xmldsig#")
        namespaceMgr.AddNamespace("my", strLicenseProviderURL)

        ' Extract the signature node.
        Dim signNode As XmlElement = _
           CType(documentToVerify.SelectSingleNode( _
           "//dsig:Signature", namespaceMgr), _
           XmlElement)

        ' Load the document into a new SignedXml object
        Dim signedXml As New SignedXml(documentToVerify)
        signedXml.SignedInfo.CanonicalizationMethod = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"
        signedXml.LoadXml(signNode)

        ' Create an asymmetric algorithm
        ' and instantiate it with the data from the pubic key Xml
        Dim key As AsymmetricAlgorithm = Nothing
        Dim result As Boolean = False

        ' Check the signature and return the result.
        result = signedXml.CheckSignatureReturningKey(key)

        'now validate the key was issued by the license provider. 
        Dim signerIdNode As XmlElement = _
        CType(documentToVerify.SelectSingleNode( _
        "// my:SignerID", namespaceMgr), _
           XmlElement)

        'ensures that the public key issued by the license provider
        'was not swapped with another.
        If ValidateLicense(key, signerIdNode.InnerText) Then
            Return result
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The decision rests only on the key: Nothing gives False, and otherwise its public XML form
    ''' must equal strPublicKey exactly.
    ''' </summary>
    Public Shared Function ValidateLicense( _
        ByVal publicKey As RSA, _
        ByVal signerID As String) As Boolean

        If publicKey Is Nothing Then
            Return False
        End If

        'check that the modulus is the license provider's
        If publicKey.ToXmlString(False) = strPublicKey Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "XML Parsers for license"

    ''' <summary>
    ''' Load drops whitespace-only nodes, so the count is the number of key entries under redeemed.
    ''' For example, a newly generated file gives 0 and a file after two redemptions gives 2. A
    ''' missing redeemed element or a root mismatch also gives 0.
    ''' </summary>
    Public Shared Function GetNumberOfRedeemed() As Integer

        Dim xdocLicense As New XmlDocument
        xdocLicense.Load(strLicenseFile)
        Dim nodList As XmlNodeList = xdocLicense.DocumentElement.SelectNodes("/Lorvera")
        If nodList.Count = 0 Then
            Return 0
        End If

        For i As Integer = 0 To nodList.Count - 1
            For Each nod As XmlNode In nodList.Item(i).ChildNodes
                If nod.Name.ToLower = "redeemed" Then
                    Return nod.ChildNodes.Count
                End If
            Next
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Reloads the file on every call and returns the text of the first matching child. The parent
    ''' name is compared without regard to case, but the element name is compared exactly against
    ''' strElement lowercased. Nothing is returned when the root does not match or no such child
    ''' exists.
    ''' </summary>
    Public Shared Function GetLicenseElementValue(ByVal strParent As String, ByVal strElement As String) As String

        Dim xdocLicense As New XmlDocument
        xdocLicense.Load(strLicenseFile)
        Dim nodList As XmlNodeList = xdocLicense.DocumentElement.SelectNodes("/Lorvera")
        If nodList.Count = 0 Then
            Return Nothing
        End If

        For i As Integer = 0 To nodList.Count - 1
            For Each parentNod As XmlNode In nodList.Item(i).ChildNodes
                If parentNod.Name.ToLower = strParent.ToLower Then
                    For Each nod As XmlNode In parentNod.ChildNodes
                        ' Because only strElement is lowercased, a child written as "Location" in
                        ' the file would not be found even though its parent matches.
                        If nod.Name = strElement.ToLower Then
                            Return nod.InnerText
                        End If
                    Next
                End If
            Next
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The same walk as GetLicenseElementValue, but over an in-memory string. RedeemNewCredits
    ''' passes strParent "key" to reach the key element wrapped by strPdkSingleKeyTemplate.
    ''' </summary>
    Public Shared Function GetPdkElementValue(ByVal strXmlSingleKey As String, ByVal strParent As String, ByVal strElement As String) As String

        Dim xdocLicense As New XmlDocument
        xdocLicense.LoadXml(strXmlSingleKey)
        ' Returns Nothing when the wrapper root does not match, and CInt or ParseExact in the
        ' caller then fails inside its Try.
        Dim nodList As XmlNodeList = xdocLicense.DocumentElement.SelectNodes("/Lorvera")
        If nodList.Count = 0 Then
            Return Nothing
        End If

        For i As Integer = 0 To nodList.Count - 1
            For Each parentNod As XmlNode In nodList.Item(i).ChildNodes
                If parentNod.Name.ToLower = strParent.ToLower Then
                    For Each nod As XmlNode In parentNod.ChildNodes
                        ' The same exact comparison as in GetLicenseElementValue, so key children
                        ' must be written in lowercase.
                        If nod.Name = strElement.ToLower Then
                            Return nod.InnerText
                        End If
                    Next
                End If
            Next
        Next

        Return Nothing

    End Function

#End Region

#Region "Lorvera Valdiations"

    ''' <summary>
    ''' Follows the same steps as VerifyLicense, but accepts only documents whose embedded key
    ''' equals strPdkPublicKey. A license file or order signed with the license key therefore fails
    ''' here.
    ''' </summary>
    Public Shared Function VerifyPdk( _
        ByVal documentToVerify As XmlDocument) As Boolean

        ' Create a new XmlNamespaceManager.
        Dim namespaceMgr As New XmlNamespaceManager(New NameTable())
        ' Add the required namespaces.
        namespaceMgr.AddNamespace("dsig", _
           "http://www.w3.org/2000/09/xmldsig#")
        namespaceMgr.AddNamespace("my", strLicenseProviderURL)

        ' Extract the signature node.
        Dim signNode As XmlElement = _
           CType(documentToVerify.SelectSingleNode( _
           "//dsig:Signature", namespaceMgr), _
           XmlElement)

        ' Load the document into a new SignedXml object
        Dim signedXml As New SignedXml(documentToVerify)
        ' As in VerifyLicense, a document without a Signature element gives Nothing here, and
        ' LoadXml throws.
        signedXml.LoadXml(signNode)

        ' Create an asymmetric algorithm
        ' and instantiate it with the data from the pubic key Xml
        Dim key As AsymmetricAlgorithm = Nothing
        Dim result As Boolean = False

        ' Check the signature and return the result.
        result = signedXml.CheckSignatureReturningKey(key)

        'now validate the key was issued by the license provider. 
        Dim signerIdNode As XmlElement = _
        CType(documentToVerify.SelectSingleNode( _
        "// my:SignerID", namespaceMgr), _
           XmlElement)

        'ensures that the public key issued by the license provider
        'was not swapped with another.
        If ValidatePdk(key, signerIdNode.InnerText) Then
            Return result
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The decision rests only on the key: Nothing gives False, and otherwise its public XML form
    ''' must equal strPdkPublicKey exactly.
    ''' </summary>
    Public Shared Function ValidatePdk( _
        ByVal publicKey As RSA, _
        ByVal signerID As String) As Boolean

        If publicKey Is Nothing Then
            Return False
        End If

        'check that the modulus is the license provider's
        If publicKey.ToXmlString(False) = strPdkPublicKey Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

End Class
