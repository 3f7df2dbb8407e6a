/*
 * Store locations with explicit values: local machine 0, current user 1, remote 2.
 */
namespace RalreTia;
[System.Runtime.InteropServices.Guid("67DB7750-C9CE-11D3-912D-00105A17B608")]
public enum StoreLocationConstants
{
    locationLocalMachine = 0,
    locationCurrentUser = 1,
    locationRemote = 2
}
