' Stand-in for the license type enum of the suite's license definitions, which is not to be had
' here: the license IDs that LicenseRenamer.RenameKTMLicenses names, each member named after the
' name that it sets for version 5.0.
Namespace Kofax.ACLicDefsLib
    Public Enum ACLicTypeEnumTag
        KTMPageCount = 181
        KTMFreeFormExtractionIncInvoice = 185
        KTMProfessional = 186
        MediaDriveOCR = 189
        GloryOCR = 190
        AdditionalOCR = 191
        KTMDocumentReview = 195
        KTMVerification = 196
        KTMCursiveFieldRecognition = 197
        KTMCheckRecognition = 199
        KTMCursivePageRecognition = 200
        KTMArabicOCR = 201
        KTMInvoiceAddOnPack = 202
        KTMInvoiceLineItemMatching = 203
        KTMFreeFormExtractionExcInvoice = 204
        KTMMedicalClaimsAddOnPack = 207
        KTM5FieldsExtraction = 209
        KTMUnlimitedFieldsExtraction210 = 210
        KTMAutoIndexBaseLicense = 520
        KTMInvoiceBaseLicense = 521
        KTMUnlimitedFieldsExtraction522 = 522
        KTMContentClassification = 523
        KTMInvoiceExtraction = 524
        KTMTableExtraction = 525
        KTMKeyingModules = 526
        KTMAdditionalOCREngines = 527
        KTMCJKOCREngine = 528
        KTMFormsBaseLicense = 532
        KTMCorrection = 534
        KTMWebServer = 535
        KTMFormsAndFreeFormBaseLicense = 537
    End Enum
End Namespace
