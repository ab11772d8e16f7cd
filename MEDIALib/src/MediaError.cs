/*
 * Error codes for the media control, covering setup, file, sound card, CD and volume failures.
 */
namespace MEDIALib
{
  /// <summary>
  /// Values are implicit, from 0 for mediaErrorNoError to 21 for mediaErrorSetVolume;
  /// mediaErrorFileNotFound is 4, so inserting a member shifts every later code.
  /// </summary>
  public enum MediaError
  {
    mediaErrorNoError,
    mediaErrorGeneric,
    mediaErrorException,
    mediaErrorOutOfMemory,
    mediaErrorFileNotFound,
    mediaErrorQTNotInstalled,
    mediaErrorUnknownFileFormat,
    mediaErrorInvalidParameter,
    mediaErrorCreateGraphBuilderFailed,
    mediaErrorEmptyMediaFile,
    mediaErrorCreateTeeFilterFailed,
    mediaErrorTeeFilterNotInserted,
    mediaErrorSetAudioMediaType,
    mediaErrorCreateVUMeterFilterFailed,
    mediaErrorVUMeterNotInserted,
    mediaErrorCDRomNotReady,
    mediaErrorNoSoundCardInstalled,
    mediaErrorGetSoundCardDetails,
    mediaErrorGetMuteState,
    mediaErrorSetMuteState,
    mediaErrorGetVolume,
    mediaErrorSetVolume,
  }
}
