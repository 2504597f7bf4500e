/* Stand-in for coredll.dll, the system library of the handheld device that Cursor.vb calls.
   It keeps one current cursor and holds only the two functions that Cursor declares.
   Built as libcoredll.so beside the assemblies (see Directory.Build.targets). */

static int current_cursor = 0;

/* The handle of a cursor is its id, so a non-zero id gives a non-zero handle. */
int LoadCursor(int instance, int cursor_id)
{
    return cursor_id;
}

/* Makes the handle current, a zero handle removing the cursor, and returns the one before. */
int SetCursor(int cursor_handle)
{
    int previous = current_cursor;
    current_cursor = cursor_handle;
    return previous;
}
