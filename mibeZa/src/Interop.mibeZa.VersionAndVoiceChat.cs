/*
 * Integer enums for an interface version, voice chat result codes and voice chat option bits;
 * explicit values keep each member's int fixed.
 */
namespace mibeZa
{
	public enum evletroCC3DInterfaceVersion : int
	{
		CURRENT_VERSION = 262,
	}

	public enum pelvarenVCCodes : int
	{
		/// <summary>
		/// Zero means success; the other members are failure or session states.
		/// </summary>
		pelvarenVC_Ok = 0,
		pelvarenVC_Failed = 1,
		pelvarenVC_NotInitialized = 2,
		pelvarenVC_LibraryNotAvailable = 3,
		pelvarenVC_Unused = 4,
		pelvarenVC_AlreadyInitialized = 5,
		pelvarenVC_ConnectionRejected = 6,
		pelvarenVC_InvalidHostNameOrPort = 7,
		pelvarenVC_NotReachable = 8,
		pelvarenVC_CoDecNotSupported = 9,
		pelvarenVC_VersionConflict = 10,
		pelvarenVC_NoAudio = 11,
		pelvarenVC_NotPELVARENVoiceChatServer = 12,
		pelvarenVC_WrongPassword = 13,
		pelvarenVC_SessionFull = 14,
		pelvarenVC_InvalidLocalAddress = 15,
		pelvarenVC_PeerHasLeftSession = 16,
		pelvarenVC_SessionLost = 17,
	}

	public enum pelvarenVCFlags : int
	{
		/// <summary>
		/// Each member is its own bit, so options combine by OR: ListenOnly | Spatialize gives 3.
		/// </summary>
		pelvarenVC_ListenOnly = 1,
		pelvarenVC_Spatialize = 2,
		pelvarenVC_MayRunTestWizard = 4,
		pelvarenVC_TradeForQuality = 8,
		pelvarenVC_Peer2Peer = 16,
	}
}
