/*
 * Enumerations for signing and verification: digest algorithms, signature appearance, signing and
 * verification result codes, certificate check options and statuses, and XML signature placement.
 */
namespace PrivoRio.Signatures
{
	public enum DigestAlgorithm
	{
		SHA1 = 0,
		SHA256 = 1,
		/// <summary>
		/// Values are set explicitly and no member uses 2, so any integer that is stored or passed
		/// on must keep these numbers.
		/// </summary>
		SHA512 = 3,
		MD5 = 4
	}

	public enum PDF_SIG_TYPE
	{
		DescOnly,
		ImgAndDesc,
		ImgOnly
	}

	public enum SIGNING_RESULT
	{
		/// <summary>
		/// As the first member this is 0, which is the default value of an unset SIGNING_RESULT.
		/// </summary>
		sigSuccess,
		sigBadInput,
		sigBadKey,
		sigSigningFailed,
		sigNotFoundPrvKey,
		sigUnknow,
		sigMultiplePagesNotfound,
		sigPDFPageNumberNotAllow,
		sigXmlNotFoundTagName,
		sigXmlCantRefID,
		sigDataIncludeSigInvalid,
		sigUserCancel,
		sigPDFCantEncryptFile,
		sigInputNull
	}

	public enum VALIDATE_CERT_OPTION
	{
		USE_OCSP,
		USE_CRL,
		USE_CRL_IF_OCSP_FAILED,
		NOT_USE
	}

	public enum VALIDATE_RESULT
	{
		verifySuccess,
		verifyFailed,
		verifyNotFoundSig,
		verifyBadInput
	}

	public enum ValidateStatus
	{
		GOOD,
		UNKNOW,
		EXPIRED,
		NOT_YET_VALID,
		REVOKED,
		NOT_KEY_USAGE,
		CAN_NOT_CHECK_REVOCATION,
		CERT_NOT_TRUSTED,
		NOT_FOUND_CERT,
		NOT_FOUND_ISSUER_CERT,
		NOT_FOUND_OCSP_URL
	}

	public enum XML_SIGING_TYPE
	{
		ENVENLOPED,
		ENVENLOPING,
		DETACHED
	}
}
