/*
 * Stand-in for the part of MONO_IOMAP=all that Mono 6.8 no longer applies: the runtime still maps
 * Windows paths when it opens, copies or lists files, but File.Exists, Directory.Exists,
 * CreateDirectory, Delete and the native libraries (libgdiplus, SQLite) call the C library
 * directly. Preloaded (LD_PRELOAD) into the program, this maps every path that holds a backslash
 * the same way: each '\' becomes '/', so C:\DorvaVex\DB\a1.dsa is the file C:/DorvaVex/DB/a1.dsa
 * under the current folder, and the spaces that end it are dropped as Windows drops them. Paths
 * without a backslash pass unchanged.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <fcntl.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/time.h>
#include <dirent.h>
#include <unistd.h>
#include <utime.h>

static const char *chemin(const char *p, char *tampon)
{
	size_t i;
	if (p == NULL || strchr(p, '\\') == NULL || strlen(p) >= PATH_MAX)
		return p;
	for (i = 0; p[i]; i++)
		tampon[i] = p[i] == '\\' ? '/' : p[i];
	while (i > 0 && tampon[i - 1] == ' ')
		i--;
	tampon[i] = 0;
	return tampon;
}

#define REEL(nom) static __typeof__(nom) *reel; if (!reel) reel = (__typeof__(nom) *)dlsym(RTLD_NEXT, #nom)
#define UN_CHEMIN(type, nom, decl, appel) \
	type nom decl { char t[PATH_MAX]; REEL(nom); return reel appel; }

UN_CHEMIN(int, stat, (const char *p, struct stat *s), (chemin(p, t), s))
UN_CHEMIN(int, lstat, (const char *p, struct stat *s), (chemin(p, t), s))
UN_CHEMIN(int, stat64, (const char *p, struct stat64 *s), (chemin(p, t), s))
UN_CHEMIN(int, lstat64, (const char *p, struct stat64 *s), (chemin(p, t), s))
UN_CHEMIN(int, access, (const char *p, int m), (chemin(p, t), m))
UN_CHEMIN(int, chmod, (const char *p, mode_t m), (chemin(p, t), m))
UN_CHEMIN(int, mkdir, (const char *p, mode_t m), (chemin(p, t), m))
UN_CHEMIN(int, rmdir, (const char *p), (chemin(p, t)))
UN_CHEMIN(int, unlink, (const char *p), (chemin(p, t)))
UN_CHEMIN(DIR *, opendir, (const char *p), (chemin(p, t)))
UN_CHEMIN(ssize_t, readlink, (const char *p, char *b, size_t n), (chemin(p, t), b, n))
UN_CHEMIN(char *, realpath, (const char *p, char *r), (chemin(p, t), r))
UN_CHEMIN(int, utime, (const char *p, const struct utimbuf *u), (chemin(p, t), u))
UN_CHEMIN(int, utimes, (const char *p, const struct timeval u[2]), (chemin(p, t), u))
UN_CHEMIN(FILE *, fopen, (const char *p, const char *m), (chemin(p, t), m))
UN_CHEMIN(FILE *, fopen64, (const char *p, const char *m), (chemin(p, t), m))

int rename(const char *a, const char *b)
{
	char t1[PATH_MAX], t2[PATH_MAX];
	REEL(rename);
	return reel(chemin(a, t1), chemin(b, t2));
}

int link(const char *a, const char *b)
{
	char t1[PATH_MAX], t2[PATH_MAX];
	REEL(link);
	return reel(chemin(a, t1), chemin(b, t2));
}

int symlink(const char *a, const char *b)
{
	char t1[PATH_MAX], t2[PATH_MAX];
	REEL(symlink);
	return reel(chemin(a, t1), chemin(b, t2));
}

#define OUVRIR(nom) \
	int nom(const char *p, int f, ...) \
	{ \
		char t[PATH_MAX]; mode_t m = 0; \
		REEL(nom); \
		if (f & (O_CREAT | O_TMPFILE)) { va_list a; va_start(a, f); m = va_arg(a, int); va_end(a); } \
		return reel(chemin(p, t), f, m); \
	}
OUVRIR(open)
OUVRIR(open64)
