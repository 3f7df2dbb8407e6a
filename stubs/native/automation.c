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

EXPORT int AutoInitializeTCP(const char *ip, int domain, int wait) { stub_log("AutoInitializeTCP %s %d %d", ip, domain, wait); connected = 1; return 1; }
EXPORT void AutoUnInitialize(void) { stub_log("AutoUnInitialize"); connected = 0; }
EXPORT int AutoGetIsConnected(void) { stub_log("AutoGetIsConnected"); return connected; }
EXPORT int AutoSaveProject(void) { stub_log("AutoSaveProject %d items", count); return connected; }

EXPORT int AutoSetParam(int site, int device, const char *name, int value) { stub_log("AutoSetParam %d %d %s %d", site, device, name, value); return set_param(site, device, name, value); }
EXPORT int AutoSetParamDouble(int site, int device, const char *name, double value) { stub_log("AutoSetParamDouble %d %d %s %g", site, device, name, value); return set_param(site, device, name, value); }
EXPORT double AutoGetParam(int site, int device, const char *name)
{
    stub_log("AutoGetParam %d %d %s", site, device, name);
    param_t *p = param(site, device, name);
    return p ? p->value : 0;
}

EXPORT int AutoGetNumTreeItemsInProject(void) { stub_log("AutoGetNumTreeItemsInProject"); return count; }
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
EXPORT int AutoAddContentFolderFromLocalNodeToTreeItem(const char *a0, int a1) { stub_log("AutoAddContentFolderFromLocalNodeToTreeItem %s %d", a0, a1); return 1; }
EXPORT int AutoAddContentFolderFromLocalNodeToTreeItemWithId(const char *a0, int a1, int a2, int a3) { stub_log("AutoAddContentFolderFromLocalNodeToTreeItemWithId %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAddContentFromLocalNodeToTreeItem(const char *a0, int a1) { stub_log("AutoAddContentFromLocalNodeToTreeItem %s %d", a0, a1); return 1; }
EXPORT int AutoAddContentFromLocalNodeToTreeItemWithId(const char *a0, int a1, int a2, int a3) { stub_log("AutoAddContentFromLocalNodeToTreeItemWithId %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoAddContentToTreeItem(const char *a0, int a1, int a2, int a3, int a4) { stub_log("AutoAddContentToTreeItem %s %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoAddCue(int a0, int a1, int a2, int a3, int a4, int a5, const char *a6, int a7) { stub_log("AutoAddCue %d %d %d %d %d %d %s %d", a0, a1, a2, a3, a4, a5, a6, a7); return 1; }
EXPORT int AutoAddEncryptionKey(const char *a0) { stub_log("AutoAddEncryptionKey %s", a0); return 1; }
EXPORT int AutoAddEncryptionPolicy(const char *a0) { stub_log("AutoAddEncryptionPolicy %s", a0); return 1; }
EXPORT int AutoAddFolderToTreeItem(const char *a0, int a1) { stub_log("AutoAddFolderToTreeItem %s %d", a0, a1); return 1; }
EXPORT int AutoAddMediaIncrementID(const char *a0, int a1, void *a2) { stub_log("AutoAddMediaIncrementID %s %d %p", a0, a1, a2); return 1; }
EXPORT int AutoAssignMediaByName(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoAssignMediaByName %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAssignMeshByName(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoAssignMeshByName %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAttachAssetOnSite(const char *a0, int a1, const char *a2) { stub_log("AutoAttachAssetOnSite %s %d %s", a0, a1, a2); return 1; }
EXPORT int AutoAttachAssetOnSiteById(int a0, int a1, int a2, const char *a3) { stub_log("AutoAttachAssetOnSiteById %d %d %d %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoAttachAssetOnSiteByTreeItem(int a0, int a1, const char *a2) { stub_log("AutoAttachAssetOnSiteByTreeItem %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoCreatePlaylistByPath(const char *a0, int a1, int a2, int a3) { stub_log("AutoCreatePlaylistByPath %s %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoCreatePlaylistFromFolderByPath(const char *a0, const char *a1, int a2, int a3, int a4) { stub_log("AutoCreatePlaylistFromFolderByPath %s %s %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoExportVideo(const char *a0, const char *a1, int a2, int a3, int a4, int a5, int a6, int a7, int a8, int a9, int a10) { stub_log("AutoExportVideo %s %s %d %d %d %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7, a8, a9, a10); return 1; }
EXPORT int AutoGetContentIsConsistentByName(const char *a0) { stub_log("AutoGetContentIsConsistentByName %s", a0); return 0; }
EXPORT int AutoGetParamMedia(int a0, int a1, const char *a2, void *a3) { stub_log("AutoGetParamMedia %d %d %s %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetParamObject(int a0, int a1, const char *a2, void *a3) { stub_log("AutoGetParamObject %d %d %s %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoGetPlaylistSizeByPath(const char *a0) { stub_log("AutoGetPlaylistSizeByPath %s", a0); return 0; }
EXPORT int AutoGetSelectedLayer(int a0, void *a1) { stub_log("AutoGetSelectedLayer %d %p", a0, a1); return 1; }
EXPORT int AutoGetSequenceTime(int a0, void *a1) { stub_log("AutoGetSequenceTime %d %p", a0, a1); return 1; }
EXPORT int AutoGetThumbnailByPath(const char *a0, void *a1, void *a2, void *a3) { stub_log("AutoGetThumbnailByPath %s %p %p %p", a0, a1, a2, a3); return 1; }
EXPORT int AutoInsertPlaylistEntryByPath(const char *a0, const char *a1, int a2) { stub_log("AutoInsertPlaylistEntryByPath %s %s %d", a0, a1, a2); return 1; }
EXPORT int AutoLoadProject(const char *a0, const char *a1, int a2) { stub_log("AutoLoadProject %s %s %d", a0, a1, a2); return 1; }
EXPORT int AutoMoveContentToFolder(const char *a0, const char *a1) { stub_log("AutoMoveContentToFolder %s %s", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToCue(int a0, int a1) { stub_log("AutoMoveSequenceToCue %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToLastNextCue(int a0, int a1) { stub_log("AutoMoveSequenceToLastNextCue %d %d", a0, a1); return 1; }
EXPORT int AutoMoveSequenceToTime(int a0, int a1, int a2, int a3, int a4) { stub_log("AutoMoveSequenceToTime %d %d %d %d %d", a0, a1, a2, a3, a4); return 1; }
EXPORT int AutoPushBackPlaylistEntryByPath(const char *a0, const char *a1) { stub_log("AutoPushBackPlaylistEntryByPath %s %s", a0, a1); return 1; }
EXPORT int AutoRecordLiveInputById(int a0, int a1, const char *a2, const char *a3, int a4, int a5, int a6, int a7) { stub_log("AutoRecordLiveInputById %d %d %s %s %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7); return 1; }
EXPORT int AutoRecordLiveInputByIdStart(int a0, int a1, const char *a2, const char *a3) { stub_log("AutoRecordLiveInputByIdStart %d %d %s %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoRecordLiveInputByName(const char *a0, const char *a1, const char *a2, int a3, int a4, int a5, int a6) { stub_log("AutoRecordLiveInputByName %s %s %s %d %d %d %d", a0, a1, a2, a3, a4, a5, a6); return 1; }
EXPORT int AutoRecordLiveInputByNameStart(const char *a0, const char *a1, const char *a2) { stub_log("AutoRecordLiveInputByNameStart %s %s %s", a0, a1, a2); return 1; }
EXPORT int AutoRecordLiveInputStop(void) { stub_log("AutoRecordLiveInputStop"); return 1; }
EXPORT int AutoReloadAndSpreadResourceByPath(const char *a0) { stub_log("AutoReloadAndSpreadResourceByPath %s", a0); return 1; }
EXPORT int AutoReloadResource(const char *a0) { stub_log("AutoReloadResource %s", a0); return 1; }
EXPORT int AutoRemoveAssetOnSite(const char *a0, int a1) { stub_log("AutoRemoveAssetOnSite %s %d", a0, a1); return 1; }
EXPORT int AutoRemovePlaylistEntryByPath(const char *a0, int a1) { stub_log("AutoRemovePlaylistEntryByPath %s %d", a0, a1); return 1; }
EXPORT int AutoResetParam(int a0, int a1, const char *a2) { stub_log("AutoResetParam %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetBrowserURL(int a0, int a1, const char *a2) { stub_log("AutoSetBrowserURL %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetBrowserURLByName(const char *a0, const char *a1) { stub_log("AutoSetBrowserURLByName %s %s", a0, a1); return 1; }
EXPORT int AutoSetPlayListEntryDurationByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryDurationByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryFadeOutTimeByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryFadeOutTimeByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryInPointByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryInPointByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryIndexByPath(const char *a0, int a1, int a2) { stub_log("AutoSetPlayListEntryIndexByPath %s %d %d", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryNoteByDmxId(int a0, int a1, int a2, const char *a3) { stub_log("AutoSetPlayListEntryNoteByDmxId %d %d %d %s", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetPlayListEntryNoteByItemId(int a0, int a1, const char *a2) { stub_log("AutoSetPlayListEntryNoteByItemId %d %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryNoteByPath(const char *a0, int a1, const char *a2) { stub_log("AutoSetPlayListEntryNoteByPath %s %d %s", a0, a1, a2); return 1; }
EXPORT int AutoSetPlayListEntryOutPointByPath(const char *a0, int a1, int a2, int a3, int a4, int a5) { stub_log("AutoSetPlayListEntryOutPointByPath %s %d %d %d %d %d", a0, a1, a2, a3, a4, a5); return 1; }
EXPORT int AutoSetPlayListEntryTransitionByPath(const char *a0, int a1) { stub_log("AutoSetPlayListEntryTransitionByPath %s %d", a0, a1); return 1; }
EXPORT int AutoSetSequenceTransportMode(int a0, const char *a1) { stub_log("AutoSetSequenceTransportMode %d %s", a0, a1); return 1; }
EXPORT int AutoSetSiteDmxAddressById(int a0, int a1, int a2, int a3) { stub_log("AutoSetSiteDmxAddressById %d %d %d %d", a0, a1, a2, a3); return 1; }
EXPORT int AutoSetTextProperties(int a0, int a1, const char *a2, int a3, int a4, int a5, int a6, int a7, int a8) { stub_log("AutoSetTextProperties %d %d %s %d %d %d %d %d %d", a0, a1, a2, a3, a4, a5, a6, a7, a8); return 1; }
EXPORT int AutoSpreadResource(const char *a0) { stub_log("AutoSpreadResource %s", a0); return 1; }
