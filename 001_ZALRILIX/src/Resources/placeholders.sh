#!/usr/bin/env bash
# Makes the placeholder icon and images the forms load (the originals are absent): a blank
# icon and plain 16x16 glyphs drawn with ImageMagick.
set -e
cd "$(dirname "$0")"
O="-strip -define png:exclude-chunks=date,time"
convert -size 16x16 xc:none Icone.ico
convert -size 24x24 xc:none -fill none -stroke green -strokewidth 3 -draw "polyline 4,12 10,18 20,5" -resize 16x16 $O Verificar.png
convert -size 24x24 xc:none -fill none -stroke red -strokewidth 2 -draw "circle 12,12 12,3" -draw "line 6,6 18,18" -resize 16x16 $O Circulo_cruzado.png
convert -size 24x24 xc:none -fill orange -draw "polygon 12,2 22,21 2,21" -fill black -draw "rectangle 11,8 13,15" -draw "rectangle 11,17 13,19" -resize 16x16 $O Exclamacao.png
convert -size 24x24 xc:none -fill steelblue -draw "polygon 2,3 22,3 14,12 14,21 10,18 10,12" -resize 16x16 $O Filtrar.png
convert -size 24x24 xc:none -fill green -draw "rectangle 10,3 14,21" -draw "rectangle 3,10 21,14" -resize 16x16 $O Adicionar.png
convert -size 24x24 xc:none -fill khaki -stroke gray40 -draw "rectangle 5,2 19,21" -draw "line 8,7 16,7" -draw "line 8,11 16,11" -draw "line 8,15 16,15" -resize 16x16 $O Abrir.png
