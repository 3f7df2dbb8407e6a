/* Stand-in for the media server's automation client library (not the vendor's code). It keeps the
   show project's tree in memory: the add, remove and ID calls build it, and the tree and media
   queries answer from it. Parameters set with AutoSetParam* are kept for AutoGetParam. Every call
   is recorded with stub_log; the other commands are only recorded and report success. The tree:
   item 0 is the root folder "Project\", folder paths end in "\", items follow their folder. */
#include <dirent.h>
#include <stdlib.h>
#include <string.h>
#include "stublog.h"
#define EXPORT __attribute__((visibility("default")))
#define MAXITEMS 1024
enum { UNDEFINED, FOLDER, MEDIA };
typedef struct { char path[1024], local[1024]; int type, folderId, fileId; } item_t;
typedef struct { int version, hours, minutes, seconds, frames; } timecode_t;
typedef struct { char projectPath[1024], idPath[256]; int type; } treeitem_t;
typedef struct { int dmxId, dmxFolderId; char path[1024], projectPath[1024]; int width, height, fps; timecode_t length; int options[8]; } media1_t;
typedef struct { int version, dmxId, dmxFolderId; char name[64], path[128]; int width, height, fps; timecode_t length; int options[8]; } media_t;
typedef struct { int site, device; char name[64]; double value; } param_t;

static item_t items[MAXITEMS] = { { "Project\\", "", FOLDER, -1, -1 } };
static int count = 1, connected;
static param_t params[256];
static int nparams;

static const char *basename_of(const char *p)
{
    const char *b = p;
    for (; *p; p++)
        if ((*p == '\\' || *p == '/') && p[1])
            b = p + 1;
    return b;
}

static int find(const char *path)
{
    for (int i = 0; i < count; i++)
        if (strcmp(items[i].path, path) == 0)
            return i;
    return -1;
}

/* The index after the last item inside folder f. */
static int folder_end(int f)
{
    size_t n = strlen(items[f].path);
    int i = f + 1;
    while (i < count && strncmp(items[i].path, items[f].path, n) == 0)
        i++;
    return i;
}

static void remove_range(int from, int to)
{
    memmove(&items[from], &items[to], (count - to) * sizeof(item_t));
    count -= to - from;
}

/* A folder given by its path below the root ("A\B\" or "A\B") or by its name alone; "" is the root. */
static int folder_named(const char *name)
{
    char path[1024];
    if (!name || !*name)
        return 0;
    snprintf(path, sizeof path, "Project\\%s", name);
    if (path[strlen(path) - 1] != '\\')
        strncat(path, "\\", sizeof path - strlen(path) - 1);
    int f = find(path);
    for (int i = 1; f < 0 && i < count; i++) {
        size_t n = strlen(name);
        const char *b = basename_of(items[i].path);
        if (items[i].type == FOLDER && strncmp(b, name, n) == 0 && b[n] == '\\')
            f = i;
    }
    return f;
}

static int insert(int parent, const char *name, const char *local, int type, int folderId, int fileId)
{
    char path[1024];
    snprintf(path, sizeof path, "%s%s%s", items[parent].path, name, type == FOLDER ? "\\" : "");
    int i = find(path);
    if (i < 0) {
        if (count == MAXITEMS)
            return -1;
        i = folder_end(parent);
        memmove(&items[i + 1], &items[i], (count - i) * sizeof(item_t));
        count++;
        snprintf(items[i].path, sizeof items[i].path, "%s", path);
        items[i].type = type;
    }
    snprintf(items[i].local, sizeof items[i].local, "%s", local);
    items[i].folderId = folderId;
    items[i].fileId = fileId;
    return i;
}

static int add_content(const char *local, int parent, int folderId, int fileId)
{
    return parent >= 0 && insert(parent, basename_of(local), local, MEDIA, folderId, fileId) >= 0;
}

static int compare_names(const void *a, const void *b)
{
    return strcmp(*(char *const *)a, *(char *const *)b);
}

/* Adds the folder Local under parent with one media item per file in it; with IDs, each file takes
   the next one (the file ID wraps at 256 into the next folder ID). */
static int add_folder(const char *local, int parent, int folderId, int fileId)
{
    char name[1024], dir[1024], file[2048], *names[MAXITEMS];
    int n = 0;
    if (parent < 0)
        return 0;
    snprintf(name, sizeof name, "%s", basename_of(local));
    name[strcspn(name, "\\/")] = 0;
    int f = insert(parent, name, local, FOLDER, -1, -1);
    if (f < 0)
        return 0;
    snprintf(dir, sizeof dir, "%s", local);
    for (char *c = dir; *c; c++)
        if (*c == '\\')
            *c = '/';
    DIR *d = opendir(dir);
    for (struct dirent *e; d && (e = readdir(d)) && n < MAXITEMS;)
        if (e->d_type == DT_REG)
            names[n++] = strdup(e->d_name);
    if (d)
        closedir(d);
    qsort(names, n, sizeof *names, compare_names);
    for (int i = 0; i < n; i++) {
        snprintf(file, sizeof file, "%s\\%s", local, names[i]);
        add_content(file, find(items[f].path), folderId, fileId);
        if (folderId >= 0 && ++fileId == 256) {
            folderId++;
            fileId = 0;
        }
        free(names[i]);
    }
    return 1;
}

static void id_path(int i, char *out, size_t size)
{
    char prefix[1024];
    out[0] = 0;
    for (const char *p = items[i].path; (p = strchr(p, '\\')); p++) {
        snprintf(prefix, sizeof prefix, "%.*s", (int)(p - items[i].path + 1), items[i].path);
        snprintf(out + strlen(out), size - strlen(out), "%d\\", find(prefix));
    }
    if (items[i].type != FOLDER)
        snprintf(out + strlen(out), size - strlen(out), "%d", i);
}

static int media_index(int n)
{
    for (int i = 0; i < count; i++)
        if (items[i].type == MEDIA && n-- == 0)
            return i;
    return -1;
}

static param_t *param(int site, int device, const char *name)
{
    for (int i = 0; i < nparams; i++)
        if (params[i].site == site && params[i].device == device && strcmp(params[i].name, name) == 0)
            return &params[i];
    if (nparams == 256)
        return NULL;
    param_t *p = &params[nparams++];
    p->site = site;
    p->device = device;
    snprintf(p->name, sizeof p->name, "%s", name);
    return p;
}

static int set_param(int site, int device, const char *name, double value)
{
    param_t *p = param(site, device, name);
    if (p)
        p->value = value;
    return p != NULL;
}

EXPORT void AutoInitialize(const char *ip, int domain) { stub_log("AutoInitialize %s %d", ip, domain); connected = 1; }
EXPORT int AutoInitializeTCP(const char *ip, int domain, int wait) { stub_log("AutoInitializeTCP %s %d %d", ip, domain, wait); connected = 1; return 1; }
EXPORT void AutoUnInitialize(void) { stub_log("AutoUnInitialize"); connected = 0; }
EXPORT int AutoGetIsConnected(void) { stub_log("AutoGetIsConnected"); return connected; }
EXPORT int AutoIsSiteConnected(int site) { stub_log("AutoIsSiteConnected %d", site); return connected; }
EXPORT int AutoSaveProject(void) { stub_log("AutoSaveProject %d items", count); return connected; }

EXPORT int AutoSetParam(int site, int device, const char *name, int value) { stub_log("AutoSetParam %d %d %s %d", site, device, name, value); return set_param(site, device, name, value); }
EXPORT int AutoSetParamSilent(int site, int device, const char *name, int value) { stub_log("AutoSetParamSilent %d %d %s %d", site, device, name, value); return set_param(site, device, name, value); }
EXPORT int AutoSetParamDouble(int site, int device, const char *name, double value) { stub_log("AutoSetParamDouble %d %d %s %g", site, device, name, value); return set_param(site, device, name, value); }
EXPORT double AutoGetParam(int site, int device, const char *name)
{
    stub_log("AutoGetParam %d %d %s", site, device, name);
    param_t *p = param(site, device, name);
    return p ? p->value : 0;
}

EXPORT int AutoGetNumTreeItemsInProject(void) { stub_log("AutoGetNumTreeItemsInProject"); return count; }
EXPORT int AutoGetNumMediaInProject(void)
{
    int n = 0;
    for (int i = 0; i < count; i++)
        n += items[i].type == MEDIA;
    stub_log("AutoGetNumMediaInProject");
    return n;
}

EXPORT int AutoGetTreeItemInfo(int index, treeitem_t *info)
{
    stub_log("AutoGetTreeItemInfo %d", index);
    if (index < 0 || index >= count)
        return 0;
    memset(info, 0, sizeof *info);
    snprintf(info->projectPath, sizeof info->projectPath, "%s", items[index].path);
    id_path(index, info->idPath, sizeof info->idPath);
    info->type = items[index].type;
    return 1;
}

static int fill_media1(int i, media1_t *info)
{
    if (i < 0 || i >= count || items[i].type != MEDIA)
        return 0;
    memset(info, 0, sizeof *info);
    info->dmxFolderId = items[i].folderId;
    info->dmxId = items[i].fileId;
    snprintf(info->path, sizeof info->path, "%s", items[i].local);
    snprintf(info->projectPath, sizeof info->projectPath, "%s", items[i].path);
    return 1;
}

EXPORT int AutoGetMediaInfoFromTreeItem(int index, media1_t *info) { stub_log("AutoGetMediaInfoFromTreeItem %d", index); return fill_media1(index, info); }
EXPORT int AutoGetMediaInfo1(int index, media1_t *info) { stub_log("AutoGetMediaInfo1 %d", index); return fill_media1(media_index(index), info); }
EXPORT int AutoGetMediaInfo(int index, media_t *info)
{
    stub_log("AutoGetMediaInfo %d", index);
    int i = media_index(index);
    if (i < 0)
        return 0;
    memset(info, 0, sizeof *info);
    info->dmxFolderId = items[i].folderId;
    info->dmxId = items[i].fileId;
    snprintf(info->name, sizeof info->name, "%s", basename_of(items[i].path));
    snprintf(info->path, sizeof info->path, "%s", items[i].local);
    return 1;
}

EXPORT int AutoAddContent(const char *file, int site, int folderId, int fileId) { stub_log("AutoAddContent %s %d %d %d", file, site, folderId, fileId); return add_content(file, 0, folderId, fileId); }
EXPORT int AutoAddContentToFolder(const char *file, int site, int folderId, int fileId, const char *folder) { stub_log("AutoAddContentToFolder %s %d %d %d %s", file, site, folderId, fileId, folder); return add_content(file, folder_named(folder), folderId, fileId); }
EXPORT int AutoAddContentFromLocalNode(const char *file) { stub_log("AutoAddContentFromLocalNode %s", file); return add_content(file, 0, -1, -1); }
EXPORT int AutoAddContentFromLocalNodeToFolder(const char *file, const char *folder) { stub_log("AutoAddContentFromLocalNodeToFolder %s %s", file, folder); return add_content(file, folder_named(folder), -1, -1); }
EXPORT int AutoAddContentFromLocalNodeWithId(const char *file, int folderId, int fileId) { stub_log("AutoAddContentFromLocalNodeWithId %s %d %d", file, folderId, fileId); return add_content(file, 0, folderId, fileId); }
EXPORT int AutoAddContentFromLocalNodeToFolderWithId(const char *file, const char *folder, int folderId, int fileId) { stub_log("AutoAddContentFromLocalNodeToFolderWithId %s %s %d %d", file, folder, folderId, fileId); return add_content(file, folder_named(folder), folderId, fileId); }
EXPORT int AutoAddContentFolderFromLocalNode(const char *dir) { stub_log("AutoAddContentFolderFromLocalNode %s", dir); return add_folder(dir, 0, -1, -1); }
EXPORT int AutoAddContentFolderFromLocalNodeToFolder(const char *dir, const char *folder) { stub_log("AutoAddContentFolderFromLocalNodeToFolder %s %s", dir, folder); return add_folder(dir, folder_named(folder), -1, -1); }
EXPORT int AutoAddContentFolderFromLocalNodeWithId(const char *dir, int folderId, int fileId) { stub_log("AutoAddContentFolderFromLocalNodeWithId %s %d %d", dir, folderId, fileId); return add_folder(dir, 0, folderId, fileId); }
EXPORT int AutoAddContentFolderFromLocalNodeToFolderWithId(const char *dir, const char *folder, int folderId, int fileId) { stub_log("AutoAddContentFolderFromLocalNodeToFolderWithId %s %s %d %d", dir, folder, folderId, fileId); return add_folder(dir, folder_named(folder), folderId, fileId); }
EXPORT int AutoAddContentFolder(const char *dir, int site, int folderId, int fileId, const char *folder) { stub_log("AutoAddContentFolder %s %d %d %d %s", dir, site, folderId, fileId, folder); return add_folder(dir, folder_named(folder), folderId, fileId); }
EXPORT int AutoAddFolderToProject(const char *name) { stub_log("AutoAddFolderToProject %s", name); return insert(0, name, "", FOLDER, -1, -1) >= 0; }
EXPORT int AutoAddFolderToProjectPath(const char *name, const char *folder) { stub_log("AutoAddFolderToProjectPath %s %s", name, folder); int f = folder_named(folder); return f >= 0 && insert(f, name, "", FOLDER, -1, -1) >= 0; }
EXPORT int AutoCreateNewFolderInProject(const char *name, const char *folder) { stub_log("AutoCreateNewFolderInProject %s %s", name, folder); int f = folder_named(folder); return f >= 0 && insert(f, name, "", FOLDER, -1, -1) >= 0; }

/* Removes the media at Path below the root, or with allEquallyNamed every media of that name. */
EXPORT int AutoRemoveContentByName(const char *path, int allEquallyNamed)
{
    char full[1024];
    int removed = 0;
    stub_log("AutoRemoveContentByName %s %d", path, allEquallyNamed);
    snprintf(full, sizeof full, "Project\\%s", path);
    for (int i = count - 1; i > 0; i--)
        if (items[i].type == MEDIA && (strcmp(items[i].path, full) == 0 || (allEquallyNamed && strcmp(basename_of(items[i].path), basename_of(path)) == 0))) {
            remove_range(i, i + 1);
            removed = 1;
        }
    return removed;
}

EXPORT int AutoRemoveFolderFromProject(const char *folder)
{
    stub_log("AutoRemoveFolderFromProject %s", folder);
    int f = folder_named(folder);
    if (f <= 0)
        return 0;
    remove_range(f, folder_end(f));
    return 1;
}

static int remove_by_id(int folderId, int fileId)
{
    int removed = 0;
    for (int i = count - 1; i > 0; i--)
        if (items[i].type == MEDIA && items[i].folderId == folderId && items[i].fileId == fileId) {
            remove_range(i, i + 1);
            removed = 1;
        }
    return removed;
}

EXPORT int AutoRemoveContentFromProjectById(int folderId, int fileId) { stub_log("AutoRemoveContentFromProjectById %d %d", folderId, fileId); return remove_by_id(folderId, fileId); }
EXPORT int AutoRemoveMediaById(int folderId, int fileId) { stub_log("AutoRemoveMediaById %d %d", folderId, fileId); return remove_by_id(folderId, fileId); }
EXPORT int AutoRemoveTreeItem(int index)
{
    stub_log("AutoRemoveTreeItem %d", index);
    if (index <= 0 || index >= count)
        return 0;
    remove_range(index, items[index].type == FOLDER ? folder_end(index) : index + 1);
    return 1;
}

static int remove_all(int removeFolders)
{
    for (int i = count - 1; i > 0; i--)
        if (removeFolders || items[i].type == MEDIA)
            remove_range(i, i + 1);
    return 1;
}

EXPORT int AutoRemoveAllResources(int removeFolder) { stub_log("AutoRemoveAllResources %d", removeFolder); return remove_all(removeFolder); }
EXPORT int AutoRemoveAllResourcesFromProject(int removeFolder) { stub_log("AutoRemoveAllResourcesFromProject %d", removeFolder); return remove_all(removeFolder); }

/* Gives the media at Path below the root its IDs; a folder's media take consecutive IDs. */
EXPORT int AutoSetContentId(const char *path, int folderId, int fileId)
{
    char full[1024];
    stub_log("AutoSetContentId %s %d %d", path, folderId, fileId);
    snprintf(full, sizeof full, "Project\\%s", path);
    int i = find(full), f = folder_named(path);
    if (i > 0 && items[i].type == MEDIA) {
        items[i].folderId = folderId;
        items[i].fileId = fileId;
        return 1;
    }
    if (f <= 0)
        return 0;
    for (i = f + 1; i < folder_end(f); i++)
        if (items[i].type == MEDIA) {
            items[i].folderId = folderId;
            items[i].fileId = fileId;
            if (++fileId == 256) {
                folderId++;
                fileId = 0;
            }
        }
    return 1;
}

/* The other calls: recorded only. */
EXPORT int AutoActivateAll(void) { stub_log("AutoActivateAll"); return 1; }
EXPORT int AutoActivateDevice(int a0, int a1) { stub_log("AutoActivateDevice %d %d", a0, a1); return 1; }
EXPORT int AutoActivateParam(int a0, int a1, const char *a2) { stub_log("AutoActivateParam %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoActivateSite(int a0) { stub_log("AutoActivateSite %d", a0); return 1; }
EXPORT int AutoAddContentFolderFromLocalNodeToTreeItem(const char *a0, int a1) { stub_log("AutoAddContentFolderFromLocalNodeToTreeItem %s %d", a0, a1); return 1; }
EXPORT int AutoAddContentFolderFromLocalNodeToTreeItemWithId(const char *a0, int a1, int a2, int a3) { stub_log("AutoAddContentFolderFromLocalNodeToTreeItemWithId %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAddContentFromLocalNodeToTreeItem(const char *a0, int a1) { stub_log("AutoAddContentFromLocalNodeToTreeItem %s %d", a0, a1); return 1; }
EXPORT int AutoAddContentFromLocalNodeToTreeItemWithId(const char *a0, int a1, int a2, int a3) { stub_log("AutoAddContentFromLocalNodeToTreeItemWithId %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAddContentToTreeItem(const char *a0, int a1, int a2, int a3, int a4) { stub_log("AutoAddContentToTreeItem %s %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoAddCue(int a0, int a1, int a2, int a3, int a4, int a5, const char *a6, int a7) { stub_log("AutoAddCue %d %d %d %d %d %d %s %d", a0, a1, a2, a3, a4, a5, a6, a7); return 1; }
EXPORT int AutoAddEncryptionKey(const char *a0) { stub_log("AutoAddEncryptionKey %s", a0); return 1; }
EXPORT int AutoAddEncryptionPolicy(const char *a0) { stub_log("AutoAddEncryptionPolicy %s", a0); return 1; }
EXPORT int AutoAddFolderToTreeItem(void *a0, int a1) { stub_log("AutoAddFolderToTreeItem %p %d", a0, a1); return 1; }
EXPORT int AutoAddGraphicLayer(int a0) { stub_log("AutoAddGraphicLayer %d", a0); return 0; }
EXPORT int AutoAddMediaIncrementID(const char *a0, int a1, void *a2) { stub_log("AutoAddMediaIncrementID %s %d %p", a0, a1, a2); return 1; }
EXPORT int AutoAddVideoLayer(int a0) { stub_log("AutoAddVideoLayer %d", a0); return 0; }
EXPORT int AutoApplyView(int a0) { stub_log("AutoApplyView %d", a0); return 1; }
EXPORT int AutoAssignMedia(int a0, int a1, int a2, int a3) { stub_log("AutoAssignMedia %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAssignMediaByName(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoAssignMediaByName %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAssignMediaToSelection(int a0, int a1) { stub_log("AutoAssignMediaToSelection %d %d", a0, a1); return 1; }
EXPORT int AutoAssignMesh(int a0, int a1, int a2, int a3) { stub_log("AutoAssignMesh %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAssignMeshByName(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoAssignMeshByName %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAssignMeshToSelection(int a0, int a1) { stub_log("AutoAssignMeshToSelection %d %d", a0, a1); return 1; }
EXPORT int AutoAttachAssetOnSite(const char *a0, int a1, const char *a2) { stub_log("AutoAttachAssetOnSite %s %d %s", a0, a1, a2); return 1; }
EXPORT int AutoAttachAssetOnSiteById(int a0, int a1, int a2, const char *a3) { stub_log("AutoAttachAssetOnSiteById %d %d %d %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAttachAssetOnSiteByTreeItem(int a0, int a1, const char *a2) { stub_log("AutoAttachAssetOnSiteByTreeItem %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoBackupMode(int a0) { stub_log("AutoBackupMode %d", a0); return 1; }
EXPORT int AutoChangeFullscreenStateById(int a0, int a1) { stub_log("AutoChangeFullscreenStateById %d %d", a0, a1); return 1; }
EXPORT int AutoChangeFullscreenStateByIp(const char *a0, int a1) { stub_log("AutoChangeFullscreenStateByIp %s %d", a0, a1); return 1; }
EXPORT int AutoClearActiveDevice(int a0, int a1) { stub_log("AutoClearActiveDevice %d %d", a0, a1); return 1; }
EXPORT int AutoClearActiveParam(int a0, int a1, const char *a2) { stub_log("AutoClearActiveParam %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoClearActiveSite(int a0) { stub_log("AutoClearActiveSite %d", a0); return 1; }
EXPORT int AutoClearAllActive(void) { stub_log("AutoClearAllActive"); return 1; }
EXPORT int AutoClearSelection(void) { stub_log("AutoClearSelection"); return 1; }
EXPORT int AutoCloseProject(int a0) { stub_log("AutoCloseProject %d", a0); return 1; }
EXPORT int AutoCreatePlaylist(int a0, int a1, int a2) { stub_log("AutoCreatePlaylist %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoCreatePlaylistByItemId(int a0, int a1, int a2, int a3) { stub_log("AutoCreatePlaylistByItemId %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoCreatePlaylistByPath(const char *a0, int a1, int a2, int a3) { stub_log("AutoCreatePlaylistByPath %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoCreatePlaylistFromFolderByItemId(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoCreatePlaylistFromFolderByItemId %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoCreatePlaylistFromFolderByPath(const char *a0, const char *a1, int a2, int a3, int a4) { stub_log("AutoCreatePlaylistFromFolderByPath %s %s %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoCreateSequence(void) { stub_log("AutoCreateSequence"); return 0; }
EXPORT int AutoCreateTextInput(int a0, int a1, const char *a2) { stub_log("AutoCreateTextInput %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoCreateTextInputWide(int a0, int a1, const char *a2) { stub_log("AutoCreateTextInputWide %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoExportVideo(const char *a0, const char *a1, int a2, int a3, int a4, int a5, int a6, int a7, int a8, int a9, int a10) { stub_log("AutoExportVideo %s %s %d %d %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7, a8, a9, a10); return 1; }
EXPORT int AutoGetClipRemainingTime(int a0, int a1, int a2, void *a3) { stub_log("AutoGetClipRemainingTime %d %d %d %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetContentIsConsistent(int a0, int a1) { stub_log("AutoGetContentIsConsistent %d %d", a0, a1); return 0; }
EXPORT int AutoGetContentIsConsistentById(int a0, int a1) { stub_log("AutoGetContentIsConsistentById %d %d", a0, a1); return 1; }
EXPORT int AutoGetContentIsConsistentByName(const char *a0) { stub_log("AutoGetContentIsConsistentByName %s", a0); return 0; }
EXPORT int AutoGetEnableSellazaFaderExt(void) { stub_log("AutoGetEnableSellazaFaderExt"); return 1; }
EXPORT int AutoGetEnableSellazaJogShuttle(void) { stub_log("AutoGetEnableSellazaJogShuttle"); return 1; }
EXPORT int AutoGetLastError(void) { stub_log("AutoGetLastError"); return 0; }
EXPORT int AutoGetNumSelectedLayers(void) { stub_log("AutoGetNumSelectedLayers"); return 0; }
EXPORT int AutoGetParamMedia(int a0, int a1, const char *a2, void *a3) { stub_log("AutoGetParamMedia %d %d %s %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetParamObject(int a0, int a1, const char *a2, void *a3) { stub_log("AutoGetParamObject %d %d %s %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetPlaylistSizeByDmxId(int a0, int a1) { stub_log("AutoGetPlaylistSizeByDmxId %d %d", a0, a1); return 1; }
EXPORT int AutoGetPlaylistSizeByItemId(int a0) { stub_log("AutoGetPlaylistSizeByItemId %d", a0); return 1; }
EXPORT int AutoGetPlaylistSizeByPath(const char *a0) { stub_log("AutoGetPlaylistSizeByPath %s", a0); return 0; }
EXPORT int AutoGetRemainingTimeUntilNextCue(int a0, void *a1) { stub_log("AutoGetRemainingTimeUntilNextCue %d %p", a0, a1); return 1; }
EXPORT int AutoGetSelectedLayer(int a0, void *a1) { stub_log("AutoGetSelectedLayer %d %p", a0, a1); return 1; }
EXPORT int AutoGetSequenceTime(int a0, void *a1) { stub_log("AutoGetSequenceTime %d %p", a0, a1); return 1; }
EXPORT int AutoGetSequenceTransparency(int a0) { stub_log("AutoGetSequenceTransparency %d", a0); return 0; }
EXPORT int AutoGetSequenceTransportMode(int a0) { stub_log("AutoGetSequenceTransportMode %d", a0); return 0; }
EXPORT int AutoGetThumbnailByItemIndex(int a0, void *a1, void *a2, void *a3) { stub_log("AutoGetThumbnailByItemIndex %d %p %p %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetThumbnailByPath(const char *a0, void *a1, void *a2, void *a3) { stub_log("AutoGetThumbnailByPath %s %p %p %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoInsertPlaylistEntryByDmxId(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoInsertPlaylistEntryByDmxId %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoInsertPlaylistEntryByItemId(int a0, int a1, int a2) { stub_log("AutoInsertPlaylistEntryByItemId %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoInsertPlaylistEntryByPath(const char *a0, const char *a1, int a2) { stub_log("AutoInsertPlaylistEntryByPath %s %s %d", a0, a1, a2); return 1; }
EXPORT int AutoIsLayerReallySelected(int a0, int a1) { stub_log("AutoIsLayerReallySelected %d %d", a0, a1); return 1; }
EXPORT int AutoLoadProject(const char *a0, const char *a1, int a2) { stub_log("AutoLoadProject %s %s %d", a0, a1, a2); return 1; }
EXPORT int AutoMoveContentToFolder(const char *a0, const char *a1) { stub_log("AutoMoveContentToFolder %s %s", a0, a1); return 1; }
EXPORT int AutoMoveLayerDown(int a0, int a1) { stub_log("AutoMoveLayerDown %d %d", a0, a1); return 1; }
EXPORT int AutoMoveLayerToFirstPosition(int a0, int a1) { stub_log("AutoMoveLayerToFirstPosition %d %d", a0, a1); return 1; }
EXPORT int AutoMoveLayerToLastPosition(int a0, int a1) { stub_log("AutoMoveLayerToLastPosition %d %d", a0, a1); return 1; }
EXPORT int AutoMoveLayerUp(int a0, int a1) { stub_log("AutoMoveLayerUp %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToCue(int a0, int a1) { stub_log("AutoMoveSequenceToCue %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToLastNextCue(int a0, int a1) { stub_log("AutoMoveSequenceToLastNextCue %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToLastNextFrame(int a0, int a1) { stub_log("AutoMoveSequenceToLastNextFrame %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToTime(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoMoveSequenceToTime %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoMoveTreeItem(int a0, int a1) { stub_log("AutoMoveTreeItem %d %d", a0, a1); return 1; }
EXPORT int AutoPushBackPlaylistEntryByDmxId(int a0, int a1, int a2, int a3) { stub_log("AutoPushBackPlaylistEntryByDmxId %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoPushBackPlaylistEntryByItemId(int a0, int a1) { stub_log("AutoPushBackPlaylistEntryByItemId %d %d", a0, a1); return 1; }
EXPORT int AutoPushBackPlaylistEntryByPath(const char *a0, const char *a1) { stub_log("AutoPushBackPlaylistEntryByPath %s %s", a0, a1); return 1; }
EXPORT int AutoRecordLiveInputById(int a0, int a1, const char *a2, const char *a3, int a4, int a5, int a6, int a7) { stub_log("AutoRecordLiveInputById %d %d %s %s %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7); return 1; }
EXPORT int AutoRecordLiveInputByIdStart(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoRecordLiveInputByIdStart %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoRecordLiveInputByName(const char *a0, const char *a1, const char *a2, int a3, int a4, int a5, int a6) { stub_log("AutoRecordLiveInputByName %s %s %s %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoRecordLiveInputByNameStart(const char *a0, const char *a1, const char *a2) { stub_log("AutoRecordLiveInputByNameStart %s %s %s", a0, a1, a2); return 1; }
EXPORT int AutoRecordLiveInputStop(void) { stub_log("AutoRecordLiveInputStop"); return 1; }
EXPORT int AutoReloadAndSpreadResourceByDmxId(int a0, int a1) { stub_log("AutoReloadAndSpreadResourceByDmxId %d %d", a0, a1); return 1; }
EXPORT int AutoReloadAndSpreadResourceByItemIndex(int a0) { stub_log("AutoReloadAndSpreadResourceByItemIndex %d", a0); return 1; }
EXPORT int AutoReloadAndSpreadResourceByPath(const char *a0) { stub_log("AutoReloadAndSpreadResourceByPath %s", a0); return 1; }
EXPORT int AutoReloadMediaById(int a0, int a1) { stub_log("AutoReloadMediaById %d %d", a0, a1); return 1; }
EXPORT int AutoReloadMeshById(int a0, int a1) { stub_log("AutoReloadMeshById %d %d", a0, a1); return 1; }
EXPORT int AutoReloadResource(const char *a0) { stub_log("AutoReloadResource %s", a0); return 1; }
EXPORT int AutoRemoveAllCues(int a0) { stub_log("AutoRemoveAllCues %d", a0); return 1; }
EXPORT int AutoRemoveAssetOnSite(const char *a0, int a1) { stub_log("AutoRemoveAssetOnSite %s %d", a0, a1); return 1; }
EXPORT int AutoRemoveAssetOnSiteById(int a0, int a1, int a2) { stub_log("AutoRemoveAssetOnSiteById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoRemoveAssetOnSiteByTreeItem(int a0, int a1) { stub_log("AutoRemoveAssetOnSiteByTreeItem %d %d", a0, a1); return 1; }
EXPORT int AutoRemoveCueById(int a0, int a1) { stub_log("AutoRemoveCueById %d %d", a0, a1); return 1; }
EXPORT int AutoRemoveGraphicLayer(int a0, int a1) { stub_log("AutoRemoveGraphicLayer %d %d", a0, a1); return 1; }
EXPORT int AutoRemoveInconsistent(void) { stub_log("AutoRemoveInconsistent"); return 1; }
EXPORT int AutoRemoveMeshById(int a0, int a1) { stub_log("AutoRemoveMeshById %d %d", a0, a1); return 1; }
EXPORT int AutoRemovePlaylistEntryByDmxId(int a0, int a1, int a2) { stub_log("AutoRemovePlaylistEntryByDmxId %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoRemovePlaylistEntryByItemId(int a0, int a1) { stub_log("AutoRemovePlaylistEntryByItemId %d %d", a0, a1); return 1; }
EXPORT int AutoRemovePlaylistEntryByPath(const char *a0, int a1) { stub_log("AutoRemovePlaylistEntryByPath %s %d", a0, a1); return 1; }
EXPORT int AutoRemoveSequence(int a0) { stub_log("AutoRemoveSequence %d", a0); return 1; }
EXPORT int AutoRemoveVideoLayer(int a0, int a1) { stub_log("AutoRemoveVideoLayer %d %d", a0, a1); return 1; }
EXPORT int AutoResetAll(void) { stub_log("AutoResetAll"); return 1; }
EXPORT int AutoResetDevice(int a0, int a1) { stub_log("AutoResetDevice %d %d", a0, a1); return 1; }
EXPORT int AutoResetParam(int a0, int a1, const char *a2) { stub_log("AutoResetParam %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoResetSequenceCueTriggerCount(int a0, int a1) { stub_log("AutoResetSequenceCueTriggerCount %d %d", a0, a1); return 1; }
EXPORT int AutoResetSite(int a0) { stub_log("AutoResetSite %d", a0); return 1; }
EXPORT int AutoSendKeyboardInput(int a0, int a1, int a2) { stub_log("AutoSendKeyboardInput %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSendMouseInput(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoSendMouseInput %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoSendMouseInputFirstPass(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoSendMouseInputFirstPass %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoSendTouchInput(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSendTouchInput %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSendTouchInputFirstPass(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSendTouchInputFirstPass %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetASIOMasterVolume(int a0, double a1) { stub_log("AutoSetASIOMasterVolume %d %g", a0, a1); return 1; }
EXPORT int AutoSetBrowserURL(int a0, int a1, const char *a2) { stub_log("AutoSetBrowserURL %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetBrowserURLByName(const char *a0, const char *a1) { stub_log("AutoSetBrowserURLByName %s %s", a0, a1); return 1; }
EXPORT int AutoSetChannelEvents(int a0, void *a1) { stub_log("AutoSetChannelEvents %d %p", a0, a1); return 1; }
EXPORT int AutoSetContentAtTime(int a0, int a1, int a2, int a3, int a4, int a5, int a6, int a7, int a8) { stub_log("AutoSetContentAtTime %d %d %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7, a8); return 1; }
EXPORT int AutoSetDeviceAcceptDmxById(int a0, int a1, int a2) { stub_log("AutoSetDeviceAcceptDmxById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetDeviceDmxAddressById(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoSetDeviceDmxAddressById %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoSetDeviceSelection(int a0, int a1, int a2) { stub_log("AutoSetDeviceSelection %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetEnableSellazaFaderExt(int a0) { stub_log("AutoSetEnableSellazaFaderExt %d", a0); return 1; }
EXPORT int AutoSetEnableSellazaJogShuttle(int a0) { stub_log("AutoSetEnableSellazaJogShuttle %d", a0); return 1; }
EXPORT int AutoSetIgnoreNextSequenceCue(int a0, int a1) { stub_log("AutoSetIgnoreNextSequenceCue %d %d", a0, a1); return 1; }
EXPORT int AutoSetMediaAlphaChannelById(int a0, int a1, int a2) { stub_log("AutoSetMediaAlphaChannelById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetMediaAnisotropicFilteringById(int a0, int a1, int a2) { stub_log("AutoSetMediaAnisotropicFilteringById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetMediaDeinterlacingById(int a0, int a1, int a2) { stub_log("AutoSetMediaDeinterlacingById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetMediaFrameBlendingById(int a0, int a1, int a2) { stub_log("AutoSetMediaFrameBlendingById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetMediaMpegColourSpaceById(int a0, int a1, int a2) { stub_log("AutoSetMediaMpegColourSpaceById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetMediaUnderscanById(int a0, int a1, int a2) { stub_log("AutoSetMediaUnderscanById %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetNextSequenceCuePlayMode(int a0, int a1) { stub_log("AutoSetNextSequenceCuePlayMode %d %d", a0, a1); return 1; }
EXPORT int AutoSetNodeOfSiteIsAudioClockMaster(int a0, int a1) { stub_log("AutoSetNodeOfSiteIsAudioClockMaster %d %d", a0, a1); return 1; }
EXPORT int AutoSetParamByteTuples(int a0, int a1, const char *a2, int a3, void *a4, int a5) { stub_log("AutoSetParamByteTuples %d %d %s %d %p %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamDoubleExtended(int a0, int a1, const char *a2, double a3, int a4, int a5) { stub_log("AutoSetParamDoubleExtended %d %d %s %g %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamExtended(int a0, int a1, const char *a2, int a3, int a4, int a5) { stub_log("AutoSetParamExtended %d %d %s %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamInSelection(const char *a0, int a1) { stub_log("AutoSetParamInSelection %s %d", a0, a1); return 1; }
EXPORT int AutoSetParamInSelectionDouble(const char *a0, double a1) { stub_log("AutoSetParamInSelectionDouble %s %g", a0, a1); return 1; }
EXPORT int AutoSetParamOfKind(int a0, int a1, int a2, int a3) { stub_log("AutoSetParamOfKind %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetParamOfKindDouble(int a0, int a1, int a2, double a3) { stub_log("AutoSetParamOfKindDouble %d %d %d %g", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetParamOfKindDoubleExtended(int a0, int a1, int a2, double a3, int a4, int a5) { stub_log("AutoSetParamOfKindDoubleExtended %d %d %d %g %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamOfKindExtended(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetParamOfKindExtended %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamOfKindInSelection(int a0, int a1) { stub_log("AutoSetParamOfKindInSelection %d %d", a0, a1); return 1; }
EXPORT int AutoSetParamOfKindInSelectionDouble(int a0, double a1) { stub_log("AutoSetParamOfKindInSelectionDouble %d %g", a0, a1); return 1; }
EXPORT int AutoSetParamRelative(int a0, int a1, const char *a2, int a3) { stub_log("AutoSetParamRelative %d %d %s %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetParamRelativeDouble(int a0, int a1, const char *a2, double a3) { stub_log("AutoSetParamRelativeDouble %d %d %s %g", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetParamRelativeDoubleExtended(int a0, int a1, const char *a2, double a3, int a4, int a5) { stub_log("AutoSetParamRelativeDoubleExtended %d %d %s %g %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetParamRelativeInSelection(const char *a0, int a1) { stub_log("AutoSetParamRelativeInSelection %s %d", a0, a1); return 1; }
EXPORT int AutoSetParamRelativeInSelectionDouble(const char *a0, double a1) { stub_log("AutoSetParamRelativeInSelectionDouble %s %g", a0, a1); return 1; }
EXPORT int AutoSetPlayListEntryDurationByDmxId(int a0, int a1, int a2, int a3, int a4, int a5, int a6) { stub_log("AutoSetPlayListEntryDurationByDmxId %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoSetPlayListEntryDurationByItemId(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryDurationByItemId %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryDurationByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryDurationByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryFadeOutTimeByDmxId(int a0, int a1, int a2, int a3, int a4, int a5, int a6) { stub_log("AutoSetPlayListEntryFadeOutTimeByDmxId %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoSetPlayListEntryFadeOutTimeByItemId(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryFadeOutTimeByItemId %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryFadeOutTimeByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryFadeOutTimeByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryInPointByDmxId(int a0, int a1, int a2, int a3, int a4, int a5, int a6) { stub_log("AutoSetPlayListEntryInPointByDmxId %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoSetPlayListEntryInPointByItemId(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryInPointByItemId %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryInPointByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryInPointByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryIndexByDmxId(int a0, int a1, int a2, int a3) { stub_log("AutoSetPlayListEntryIndexByDmxId %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetPlayListEntryIndexByItemId(int a0, int a1, int a2) { stub_log("AutoSetPlayListEntryIndexByItemId %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryIndexByPath(const char *a0, int a1, int a2) { stub_log("AutoSetPlayListEntryIndexByPath %s %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryNoteByDmxId(int a0, int a1, int a2, const char *a3) { stub_log("AutoSetPlayListEntryNoteByDmxId %d %d %d %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetPlayListEntryNoteByItemId(int a0, int a1, const char *a2) { stub_log("AutoSetPlayListEntryNoteByItemId %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryNoteByPath(const char *a0, int a1, const char *a2) { stub_log("AutoSetPlayListEntryNoteByPath %s %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryOutPointByDmxId(int a0, int a1, int a2, int a3, int a4, int a5, int a6) { stub_log("AutoSetPlayListEntryOutPointByDmxId %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoSetPlayListEntryOutPointByItemId(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryOutPointByItemId %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryOutPointByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryOutPointByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryTransitionByDmxId(int a0, int a1) { stub_log("AutoSetPlayListEntryTransitionByDmxId %d %d", a0, a1); return 1; }
EXPORT int AutoSetPlayListEntryTransitionByItemId(int a0, int a1) { stub_log("AutoSetPlayListEntryTransitionByItemId %d %d", a0, a1); return 1; }
EXPORT int AutoSetPlayListEntryTransitionByPath(const char *a0, int a1) { stub_log("AutoSetPlayListEntryTransitionByPath %s %d", a0, a1); return 1; }
EXPORT int AutoSetSellazaControllerCueMapping(int a0, int a1, int a2) { stub_log("AutoSetSellazaControllerCueMapping %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetSellazaControllerFaderMapping(int a0, int a1) { stub_log("AutoSetSellazaControllerFaderMapping %d %d", a0, a1); return 1; }
EXPORT int AutoSetSequenceCueJumpCount(int a0, int a1, int a2) { stub_log("AutoSetSequenceCueJumpCount %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetSequenceCueJumpTargetTime(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetSequenceCueJumpTargetTime %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetSequenceCuePlayMode(int a0, int a1, int a2) { stub_log("AutoSetSequenceCuePlayMode %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetSequenceCueWaitTime(int a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetSequenceCueWaitTime %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetSequenceTimeCodeMode(int a0, int a1) { stub_log("AutoSetSequenceTimeCodeMode %d %d", a0, a1); return 1; }
EXPORT int AutoSetSequenceTimeCodeOffset(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoSetSequenceTimeCodeOffset %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoSetSequenceTimeCodeStopAction(int a0, int a1) { stub_log("AutoSetSequenceTimeCodeStopAction %d %d", a0, a1); return 1; }
EXPORT int AutoSetSequenceTransparency(int a0, int a1) { stub_log("AutoSetSequenceTransparency %d %d", a0, a1); return 1; }
EXPORT int AutoSetSequenceTransportMode(int a0, const char *a1) { stub_log("AutoSetSequenceTransportMode %d %s", a0, a1); return 1; }
EXPORT int AutoSetSiteAcceptDmxById(int a0, int a1) { stub_log("AutoSetSiteAcceptDmxById %d %d", a0, a1); return 1; }
EXPORT int AutoSetSiteDmxAddressById(int a0, int a1, int a2, int a3) { stub_log("AutoSetSiteDmxAddressById %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetSiteIpById(int a0, const char *a1) { stub_log("AutoSetSiteIpById %d %s", a0, a1); return 1; }
EXPORT int AutoSetSpareFromSpread(int a0, int a1) { stub_log("AutoSetSpareFromSpread %d %d", a0, a1); return 1; }
EXPORT int AutoSetText(int a0, int a1, const char *a2) { stub_log("AutoSetText %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetTextCenterOnTexture(int a0, int a1, int a2) { stub_log("AutoSetTextCenterOnTexture %d %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetTextProperties(int a0, int a1, const char *a2, int a3, int a4, int a5, int a6, int a7, int a8) { stub_log("AutoSetTextProperties %d %d %s %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7, a8); return 1; }
EXPORT int AutoSetTextTextureSize(int a0, int a1, int a2, int a3) { stub_log("AutoSetTextTextureSize %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetTextWide(int a0, int a1, const char *a2) { stub_log("AutoSetTextWide %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSpreadAll(void) { stub_log("AutoSpreadAll"); return 1; }
EXPORT int AutoSpreadMediaById(int a0, int a1) { stub_log("AutoSpreadMediaById %d %d", a0, a1); return 1; }
EXPORT int AutoSpreadMeshById(int a0, int a1) { stub_log("AutoSpreadMeshById %d %d", a0, a1); return 1; }
EXPORT int AutoSpreadResource(void *a0) { stub_log("AutoSpreadResource %p", a0); return 1; }
EXPORT int AutoStoreActive(int a0) { stub_log("AutoStoreActive %d", a0); return 1; }
EXPORT int AutoStoreActiveToTime(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoStoreActiveToTime %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoToggleFullscreen(int a0) { stub_log("AutoToggleFullscreen %d", a0); return 1; }
